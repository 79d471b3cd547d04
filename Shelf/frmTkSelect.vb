''' <summary>
''' Lets the user pick a trading partner from the FT10 table and copies the choice into frmInpDen's
''' header fields. Rows are fetched with FT10010 = '1' while frmInpDen.DenTab is on page 0 or 1, and
''' with '2' otherwise; they are shown either by code (kenlist) or in kana order (kanalist, narrowed
''' by cmbKana). listSet loads FT10ArrayList and rebuilds FT10IndexArray so that each position
''' matches the list line at that position. A choice made by OK, double-click or Enter always goes
''' SelVal first, then tkDataSet, then Dispose. The shared chkTr and selTr let a later Load reopen
''' on the last tab if chkTab is checked.
''' </summary>
Public Class frmTkSelect
    ''' <summary>
    ''' These fields hold the chosen partner's values. SelVal fills them and tkDataSet copies them
    ''' into frmInpDen, so SelVal must run first.
    ''' </summary>
    Private tkCode As String
    Private tkName As String
    Private tkDay As String
    Private tkZei As String
    Private yaku As String
    Private tkKh As String
    Private tkZh As String
    
    ''' <summary>
    ''' FT10ArrayList holds the fetched FT10 records. FT10IndexArray holds their FT10020R codes at
    ''' the same positions, so an IndexOf result can index FT10ArrayList directly.
    ''' </summary>
    Private FT10ArrayList As New ArrayList
    Private FT10IndexArray As New ArrayList

    Private Sub frmTkSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ListObj As ListBox = New ListBox
        Dim strSQL As String = Nothing
        Dim tkOrder() As String = {}

        Try

            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            ' When chkTr was set by chkTab, the tab saved in selTr is restored, and the kana combo
            ' is filled if that tab is the kana one.
            If chkTr = True Then
                tkTab.SelectedIndex = selTr
                If selTr = 1 Then
                    kanaSet()
                End If
            End If
            chkTab.Checked = chkTr
            ' On DenTab pages 0 and 1 the sort key follows the tab: FT10020 on tab 0, FT10040 on
            ' tab 1. Otherwise '2' rows are always sorted by FT10020.
            If frmInpDen.DenTab.SelectedIndex <= 1 Then
                tkOrder = {"FT10020", "FT10040"}
                strSQL = "select * from FT10 where FT10010 = '1'"
                strSQL = strSQL & " order by " & tkOrder(tkTab.SelectedIndex)
            Else
                strSQL = "select * from FT10 where FT10010 = '2'"
                strSQL = strSQL & " order by FT10020"
            End If
            If listSet(strSQL) = False Then
                errProc("取引先データセットに失敗しました。", "frmTkSelect_Load")
                Exit Sub
            End If
            ' The window title is set only when the list for the restored tab has at least one
            ' row.
            If selTr = 0 Then
                ListObj = kenlist
            ElseIf selTr = 1 Then
                ListObj = kanalist
            End If
            If ListObj.Items.Count <> 0 Then
                With Me
                    If frmInpDen.DenTab.SelectedIndex <= 1 Then
                        .Text = "仕入先検索"
                    Else
                        .Text = "出庫先検索"
                    End If
                End With
            End If
        Catch ex As Exception
            errProc("frmTkSelect_Load", ex.ToString)
        End Try
    End Sub
    Private Sub frmSySelect_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Try
            ' Focus goes to kenlist only when it has rows, so an empty list is never given focus.
            If kenlist.Items.Count <> 0 Then kenlist.Select()
        Catch ex As Exception
            errProc("frmTkSelect_Shown", ex.ToString)
        End Try


    End Sub
    ''' <summary>
    ''' Fills the list box for the current tab from strSQL. The result is True whenever no exception
    ''' escapes; a failed fetch shows up as an empty list, not as False.
    ''' </summary>
    Private Function listSet(ByVal strSQL As String) As Boolean
        Dim i As Integer = Nothing
        Dim listObj As New ListBox
        Try

            listSet = True
            If tkTab.SelectedIndex = 0 Then
                listObj = kenlist
            ElseIf tkTab.SelectedIndex = 1 Then
                listObj = kanalist
            End If
            If frmInpDen.DenTab.SelectedIndex <= 1 Then
                ' After a successful fetch, FT10IndexArray is rebuilt from the new FT10ArrayList
                ' before the list is filled. This keeps SelVal's lookup in step with what is
                ' shown.
                If FETCHCLS.fetchFT10(strSQL, FT10ArrayList) = True Then
                    Call indexRestore()
                    FT10IndexArray.Clear()
                    For i = 0 To FT10ArrayList.Count - 1
                        FT10IndexArray.Add(FT10ArrayList.Item(i).FT10020R)
                    Next i
                    With listObj
                        .Items.Clear()
                        For i = 0 To FT10ArrayList.Count - 1
                            ' Each line is the code padded to 13 characters followed by the name.
                            ' SelVal splits the line at those same widths, so codes longer than 13
                            ' characters would shift the name. Example: code "A01" plus 10 spaces,
                            ' then the name.
                            .Items.Add(FT10ArrayList.Item(i).FT10020R.PadRight(13) & _
                                        FT10ArrayList.Item(i).FT10030R)
                        Next i
                        .SelectedIndex = 0
                    End With
                Else
                    listObj.Items.Clear()
                End If
            Else
                If FETCHCLS.fetchFT10(strSQL, FT10ArrayList) = True Then
                    FT10IndexArray.Clear()
                    For i = 0 To FT10ArrayList.Count - 1
                        FT10IndexArray.Add(FT10ArrayList.Item(i).FT10020R)
                    Next i
                    With listObj
                        .Items.Clear()
                        For i = 0 To FT10ArrayList.Count - 1
                            .Items.Add(FT10ArrayList.Item(i).FT10020R.PadRight(13) & _
                            FT10ArrayList.Item(i).FT10030R)
                        Next i
                        .SelectedIndex = 0
                    End With
                Else
                    listObj.Items.Clear()
                End If
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns a tax label only on DenTab pages 0 and 1; on other pages it returns Nothing. A
    ''' single-space code means the partner has none, so the default FC00180R from the base settings
    ''' is used. If that fetch fails, an error is reported and Nothing is returned.
    ''' </summary>
    Private Function zeikubSet(ByVal strZei As String) As String
        Dim aryList As New ArrayList
        Dim FC00Key As New FETCHCLS.FC00TYPE
        Dim zeiK As String = Nothing

        Try

            If frmInpDen.DenTab.SelectedIndex <= 1 Then
                If strZei <> " " Then
                    zeiK = COMMONMDL.zeiName(strZei, False)
                Else
                    If FETCHCLS.fetchFC00(FC00Key) = False Then
                        errProc("frmTkSelect-zeikubSet", "基本設定の取得に失敗しました。")
                    Else
                        zeiK = COMMONMDL.zeiName(FC00Key.FC00180R, False)
                    End If
                End If
            End If

            zeikubSet = zeiK
        Catch ex As Exception
            Throw
        End Try
            
    End Function
    Private Sub chkTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTab.Click
        Try
            ' The checkbox state and current tab are stored in shared chkTr and selTr for
            ' frmTkSelect_Load to read back. Unchecking resets selTr to 0.
            chkTr = chkTab.Checked
            If chkTab.Checked = True Then
                selTr = tkTab.SelectedIndex
            Else
                selTr = 0
            End If
        Catch ex As Exception
            errProc("frmtkSelect-chkTab_Click", ex.ToString)
        End Try
    End Sub
    Private Sub tkTab_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tkTab.Selecting
        Try
            ' On DenTab pages beyond 1, a move to tab page 2 is cancelled.
            If frmInpDen.DenTab.SelectedIndex > 1 Then
                If e.TabPageIndex = 2 Then e.Cancel = True
            End If

        Catch ex As Exception
            errProc("frmTkSelect-tkTab_Selecting", ex.ToString)
        End Try
    End Sub
    Private Sub tkTab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tkTab.KeyDown
        Try
            ' Right and Left do the same thing: each switches between tab 0 and tab 1.
            If e.KeyCode = Keys.Right Then
                If tkTab.SelectedIndex = 0 Then
                    tkTab.SelectedIndex = 1
                Else
                    tkTab.SelectedIndex = 0
                End If
            ElseIf e.KeyCode = Keys.Left Then
                If tkTab.SelectedIndex = 0 Then
                    tkTab.SelectedIndex = 1
                Else
                    tkTab.SelectedIndex = 0
                End If

            End If
        Catch ex As Exception
            errProc("frmtkSelect-tkTab_KeyDown", ex.ToString)
        End Try
    End Sub
    Private Sub tkTab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkTab.SelectedIndexChanged
        Dim strSQL As String = Nothing
        ' The sort column is chosen by tab index: tab 0 sorts by code (FT10020), tab 1 by FT10040,
        ' the column the kana ranges filter on.
        Dim tkOrder() As String = {"FT10020", "FT10040"}
        Try
            If frmInpDen.DenTab.SelectedIndex <= 1 Then
                strSQL = "select * from FT10 where FT10010 = '1'"
            Else
                strSQL = "select * from FT10 where FT10010 = '2'"

            End If
            strSQL = strSQL & " order by " & tkOrder(tkTab.SelectedIndex)
            If listSet(strSQL) Then
                If tkTab.SelectedIndex = 0 Then
                    kenlist.Focus()
                Else
                    ' Switching to the kana tab refills cmbKana and resets it to "all". That fires
                    ' cmbKana_SelectedIndexChanged, which reloads the list unfiltered.
                    kanaSet()
                    kanalist.Focus()
                End If
            End If
            ' selTr follows the tab only while chkTab is checked, so a later Load restores the tab
            ' only if the user asked for that.
            If chkTab.Checked Then
                selTr = tkTab.SelectedIndex
            Else
                selTr = 0
            End If
        Catch ex As Exception
            errProc("frmTkkSelect-tkTab_SelectedIndexChanged", ex.ToString)
        End Try
    End Sub
    Private Sub cmbKana_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKana.SelectedIndexChanged
        Dim strSQL As String = Nothing
        Dim tkKana() As String = {}
        Try

            ' Entry i of cmbKana (i from 1) uses tkKana(i - 1) as its exclusive upper bound. This
            ' array and the combo list built in kanaSet must stay aligned.
            tkKana = {"カ", "サ", "タ", "ナ", "ハ", "マ", "ヤ", "ラ", _
                "ヲ", "ン"}
            ' -1 means nothing is selected, as after the combo is cleared, so no query is run
            ' then.
            If cmbKana.SelectedIndex <> -1 Then
                If frmInpDen.DenTab.SelectedIndex <= 1 Then
                    If cmbKana.SelectedIndex = 0 Then
                        strSQL = strSQL & "select * from FT10"
                        strSQL = strSQL & " where FT10010 = '1'"
                        strSQL = strSQL & " order by FT10040"
                    Else
                        strSQL = strSQL & "select * from FT10"
                        strSQL = strSQL & " where FT10010 = '1'"
                        ' Example: "カ～コ" is index 2, so the range is between 'カ' and tkKana(1) =
                        ' 'サ', with exactly 'サ' excluded. This keeps the rows whose FT10040 sorts
                        ' in the カ row.
                        strSQL = strSQL & " and FT10040 between "
                        strSQL = strSQL & "'" & Strings.Left(cmbKana.Text, 1) & "'"
                        strSQL = strSQL & " and '" & tkKana(cmbKana.SelectedIndex - 1) & "'"
                        strSQL = strSQL & " and FT10040 <> '" & tkKana(cmbKana.SelectedIndex - 1) & "'"
                        strSQL = strSQL & " order by FT10040"
                    End If
                Else
                    If cmbKana.SelectedIndex = 0 Then
                        strSQL = strSQL & "select * from FT10"
                        strSQL = strSQL & " where FT10010 = '2'"
                        strSQL = strSQL & " order by FT10040"
                    Else
                        strSQL = strSQL & "select * from FT10"
                        strSQL = strSQL & " where FT10010 = '2'"
                        strSQL = strSQL & " and FT10040 between "
                        strSQL = strSQL & "'" & Strings.Left(cmbKana.Text, 1) & "'"
                        strSQL = strSQL & " and '" & tkKana(cmbKana.SelectedIndex - 1) & "'"
                        strSQL = strSQL & " and FT10040 <> '" & tkKana(cmbKana.SelectedIndex - 1) & "'"
                        strSQL = strSQL & " order by FT10040"
                    End If
                End If
                'リスト作成/表示
                If listSet(strSQL) = False Then
                    errProc("frmTkSelect-cmbKana_SelectedIndexChanged", "リスト表示に失敗しました。")
                End If
            End If
        Catch ex As Exception
            errProc("frmTkSelect-cmbKana_SelectedIndexChanged", ex.ToString)
        End Try
    End Sub
    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try

            ' The OK button checks the list of the current tab. If nothing is selected it does
            ' nothing, and the form stays open.
            If tkTab.SelectedIndex = 0 Then
                If kenlist.SelectedIndex <> -1 Then
                    ' SelVal returns False when the code is not in FT10IndexArray. The form then
                    ' stays open with no fields copied.
                    If SelVal() Then
                        If tkDataSet() Then
                            Me.Dispose()
                        Else
                            errProc("frmTkSelect-btnOk_Click", "データセットに失敗しました")
                        End If
                    End If
                End If
            Else
                If kanalist.SelectedIndex <> -1 Then
                    If SelVal() Then
                        If tkDataSet() Then
                            Me.Dispose()
                        Else
                            errProc("frmTkSelect-btnOk_Click", "データセットに失敗しました")
                        End If
                    End If
                End If
            End If
            Exit Sub
        Catch ex As Exception
            errProc("frmTkSelect-cmdOk_Click", ex.ToString)
        End Try
    End Sub
    Private Sub cmdCan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCan.Click
        Try
            ' On cancel, focus goes back to the partner code box with its whole text selected, so
            ' the user can type over it straight away.
            With frmInpDen.txtTrCode
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
            End With
            Me.Dispose()
        Catch ex As Exception
            errProc("frmTkSelect-cmdCan_Click", ex.ToString)
        End Try
    End Sub
    Private Sub kenlist_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles kenlist.DoubleClick
        Try
            If kenlist.SelectedIndex <> -1 Then
                If SelVal() Then
                    If tkDataSet() Then
                        Me.Dispose()
                    Else
                        errProc("frmTkSelect-kenlist_DoubleClick", "データセットに失敗しました")
                    End If
                End If
            End If
        Catch ex As Exception
            errProc("frmTkSelect-kenlist_DoubleClick", ex.ToString)
        End Try
    End Sub
    Private Sub kanalist_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles kanalist.DoubleClick
        Try
            If kanalist.SelectedIndex <> -1 Then
                If SelVal() Then
                    If SelVal() Then
                        If tkDataSet() Then
                            Me.Dispose()
                        Else
                            errProc("frmTkSelect-kanalist_DoubleClick", "データセットに失敗しました")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            errProc("frmTkSelect-kanalist_DoubleClick", ex.ToString)
        End Try
    End Sub
    Private Sub kenlist_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles kenlist.KeyDown
        Try
            ' Enter on a selected line works like OK and double-click: the same SelVal, tkDataSet
            ' and Dispose sequence.
            If kenlist.SelectedIndex <> -1 Then
                If e.KeyCode = Keys.Return Then
                    If SelVal() Then
                        If tkDataSet() Then
                            Me.Dispose()
                        Else
                            errProc("frmTkSelect-kenlist_KeyDown", "データセットに失敗しました")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            errProc("frmTkSelect-kenlist_KeyDown", ex.ToString)
        End Try
    End Sub
    Private Sub kanalist_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles kanalist.KeyDown
        Try
            If kanalist.SelectedIndex <> -1 Then
                If e.KeyCode = Keys.Return Then
                    If SelVal() Then
                        If tkDataSet() Then
                            Me.Dispose()
                        Else
                            errProc("frmTkSelect-kanalist_KeyDown", "データセットに失敗しました")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            errProc("frmTkSelect-kanalist_KeyDown", ex.ToString)
        End Try
    End Sub
    Private Sub kanaSet()
        Dim tkKana() As String = {}
        Dim i As Integer = Nothing

        Try
            ' The first entry means "no filter". The other ten match the ten upper bounds in
            ' cmbKana_SelectedIndexChanged.
            tkKana = {"---全て選択---", "ア～オ", "カ～コ", "サ～ソ", "タ～ト", _
                        "ナ～ノ", "ハ～ホ", "マ～モ", "ヤ～ヨ", "ラ～ロ", _
                        "ワ～ン"}

            With cmbKana
                .Items.Clear()
                For i = LBound(tkKana) To UBound(tkKana)
                    .Items.Add(tkKana(i))
                Next i
                ' Setting index 0 fires cmbKana_SelectedIndexChanged, which loads the unfiltered
                ' kana list.
                .SelectedIndex = 0
                .Enabled = True
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Function SelVal() As Boolean
        Dim listObj As New ListBox
        Dim k As Long = 0
        Try

            ' listObj starts as a new empty ListBox and is replaced by the list of tab 0 or tab 1.
            If tkTab.SelectedIndex = 0 Then
                listObj = kenlist
            ElseIf tkTab.SelectedIndex = 1 Then
                listObj = kanalist
            End If
            If frmInpDen.DenTab.SelectedIndex <= 1 Then
                ' The line is split at the widths used by listSet: the code is the first 13
                ' characters, and the name is the next 15 characters starting at position 14, both
                ' trimmed.
                tkCode = Trim(Strings.Left(listObj.Text, 13))
                tkName = Trim(Mid(listObj.Text, 14, 15))
                ' k is the record's position in FT10ArrayList because FT10IndexArray is built in
                ' the same order. -1 means the code is not there.
                k = FT10IndexVal(tkCode)
                If k <> -1 Then
                    tkDay = shimeChar(FT10ArrayList.Item(k).FT10110R)
                    tkZei = zeikubSet(FT10ArrayList.Item(k).FT10130R)
                    yaku = strYaku(FT10ArrayList.Item(k).FT10120R)
                    tkKh = FT10ArrayList.Item(k).FT10140R
                    tkZh = FT10ArrayList.Item(k).FT10150R
                Else
                    MsgBox("仕入先が未登録です", MsgBoxStyle.Exclamation, "取引先検索")
                    tkCode = Nothing
                    SelVal = False
                    Exit Function
                End If
            Else
                ' On other DenTab pages only code and name are taken. The closing-day, tax and
                ' other fields are not read for these rows.
                tkCode = Trim(Strings.Left(listObj.Text, 13))
                tkName = Trim(Mid(listObj.Text, 14, 15))
            End If
            SelVal = True
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Function FT10IndexVal(ByVal tkKey As String) As Long
        Try
            ' IndexOf returns the first position of a matching code, or -1 if there is none. With
            ' duplicate codes, the first record wins.
            Return FT10IndexArray.IndexOf(tkKey)
        Catch ex As Exception
            Throw
        End Try

    End Function
    Private Function tkDataSet() As Boolean
        Dim strFuncName As String = Nothing
        Try

            With frmInpDen
                .txtTrCode.Text = tkCode
                .txtTrName.Text = tkName
                .txtTrShime.Text = tkDay
                .txtTrYaku.Text = yaku
                .txtTrZei.Text = tkZei
                ' Only DenTab page 0 gets the rounding fields and the tax-rate line. Pages 1 and 2
                ' only move focus to the first detail entry.
                If .DenTab.SelectedIndex = 0 Then
                    .txt仕入税端数.Text = tkZh
                    ' Example: a rate of 0.1 from syouhiZei gives 10, formatted as "10.00", which
                    ' yields "(税率;10.00%) " followed by the rounding label for tkZh.
                    .txt仕入税率.Text = "(税率;" & Format(syouhiZei(denInpDate, False) * 100, "###0.00") _
                    & "%) " & 取引先税端数処理(tkZh)
                    .txt仕入金額端数.Text = tkKh
                    ' Focus moves to the first detail code only after reDispFS47 succeeds for the
                    ' chosen code. On failure an error is reported, but tkDataSet still returns
                    ' True.
                    If reDispFS47(tkCode) = True Then
                        frmInpDen.shiPage.Controls("shiSyCode1").Focus()
                    Else
                        errProc("frmTkSelect-tkDataSet", "仕入先別単価表示に失敗しました")
                    End If
                ElseIf .DenTab.SelectedIndex = 1 Then
                    .harPage.Controls("harBikoh1").Focus()
                ElseIf .DenTab.SelectedIndex = 2 Then
                    .syuPage.Controls("syuSyCode1").Focus()
                End If

            End With
            tkDataSet = True
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Rebuilds FT10IndexArray from FT10ArrayList in the same order, so that positions match. Both
    ''' DenTab branches do the same thing.
    ''' </summary>
    Private Sub indexRestore()
        Dim x As Long = Nothing
        Try
            FT10IndexArray.Clear()
            If frmInpDen.DenTab.SelectedIndex <= 1 Then
                For x = 0 To FT10ArrayList.Count - 1
                    FT10IndexArray.Add(FT10ArrayList.Item(x).FT10020R)
                Next x
            Else
                For x = 0 To FT10ArrayList.Count - 1
                    FT10IndexArray.Add(FT10ArrayList.Item(x).FT10020R)
                Next x
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
