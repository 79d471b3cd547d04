''' <summary>
''' Monthly inventory report form that lists products with carried-over quantity and amount,
''' receipts, issues, closing stock, unit price and stock amount for the chosen year and month,
''' sorted and optionally ranged by category, code or shelf. viewDisp drives the screen path:
''' viewInit builds the columns, GetDispData queries FS30 and FZ50 through FETCHCLS and zaikoDataSyu
''' into the shared zaikoArrayList, gkSet appends a total row, and intFunc renders it. Print and
''' preview reuse that same list through printMei. Excel output rebuilds its own list through
''' zaikoEdit. The shared blntana flag decides whether stock-count columns and totals appear. The
''' print and Excel buttons are enabled only when GetDispData returns Nothing and intFunc succeeds.
''' </summary>
Public Class frmZaiko
    ''' <summary>
    ''' Row list shared by the screen and printMei. GetDispData passes it to FETCHCLS.zaikoSet,
    ''' FZ60Set and zaikoDataSyu, and gkSet closes it with a total row whose zaiCode stays unset.
    ''' Items are read late-bound (zaiCode, zaiTasu, zaiKuri and so on), so every entry must expose
    ''' those members.
    ''' </summary>
    Private zaikoArrayList As New ArrayList()
    ''' <summary>
    ''' Never assigned by a direct statement in this class. It is handed to zaikoDataSyu in
    ''' GetDispData and then read by intFunc (the "*" marker) and printMei (the stock-count fields
    ''' and their totals).
    ''' </summary>
    Private blntana As Boolean
    ''' <summary>
    ''' The toolbar items are created with the form, laid out by toolStripItemsSet and wired to
    ''' handlers by toolStripMenuSet during Load.
    ''' </summary>
    Private toolStripItemSearch As New System.Windows.Forms.ToolStripButton()
    Private toolStripDropDownPrint As New System.Windows.Forms.ToolStripDropDownButton()
    Private toolStripItemPrint As New System.Windows.Forms.ToolStripMenuItem()
    Private toolStripItemPrintPreView As New System.Windows.Forms.ToolStripMenuItem()
    Private toolStripItemExcel As New System.Windows.Forms.ToolStripButton()
    Private toolStripSep As New System.Windows.Forms.ToolStripSeparator()
    Private toolStripItemEnd As New System.Windows.Forms.ToolStripButton()

    ''' <summary>
    ''' A right click anywhere on the form's own surface opens frmCalc modally, and input on this
    ''' form waits until that dialog closes.
    ''' </summary>
    Private Sub frmZaiko_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                frmCalc.ShowDialog()
            End If
        Catch ex As Exception
            errProc("frmZaiko_MouseClick", ex.ToString)
        End Try
    End Sub
    '-------------------------------------------------
    'システム使用者が明示的にフォームをクローズする
    '------------------------------------------------
    Private Sub frmZaiko_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Call Dispose()
        Catch ex As Exception
            Call errProc("frmZaiko-FormClosing", ex.ToString)
        End Try
    End Sub
    '---------------------------------------------------------------------------------------
    ' Summary: フォームロード
    '   
    ' Parameters: なし
    '            
    '   
    ' Return:なし
    '
    '---------------------------------------------------------------------------------------
    Private Sub frmZaiko_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim blnRtn As Boolean

        ' Title suffixes. FC00310Z "1" picks the first entry and "2" the second.
        Dim HohoName() As String = {"固定原価法", "移動平均法"}

        Try

            '状態変更
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

            'メニューセット
            toolStripMenuSet(Me.ToolStrip)
            ' CInt(FC00310Z) - 1 indexes the two-element HohoName array. Any other value raises an
            ' exception, which the Catch below passes to errProc, and the rest of Load is skipped.
            Me.Text = "在庫管理表【" & HohoName(CInt(FC00310Z) - 1) & "】"
            '初期設定
            blnRtn = initSet()
            ' initSet returns False only when it throws. Its own reported failures still return
            ' True, so viewInit runs in those cases too.
            If blnRtn = True Then

                blnRtn = viewInit()
                If blnRtn = False Then
                    Call errProc("frmZaiko_Load,", "リストビュー設定に失敗しました")
                    Exit Sub
                End If
            Else
                Call errProc("frmZaiko_Load", "初期設定に失敗しました")
                Exit Sub

            End If

        Catch ex As Exception
            Call errProc("frmZaiko-Load", ex.ToString)
        End Try
    End Sub
    '---------------------------------------------------------------------------------------
    ' Summary: 初期設定
    '   
    ' Parameters: なし
    '            
    '   
    ' Return: True
    '
    '---------------------------------------------------------------------------------------
    Private Function initSet() As Boolean
        Dim blnRtn As Boolean

        Try
            initSet = True
            '直近の項目を定義
            opCode.Checked = True
            Me.cmbStart.Enabled = False
            Me.cmbEnd.Enabled = False
            Me.lbTana.Text = Nothing
            ' The year and month combos are filled first. Their Text values later feed selDate,
            ' the Excel date, the Excel header and the printed header.
            If setNen(cmbNen, Nothing, False, False) Then
                If setMdate(cmbMonth, Nothing, False) Then
                    ' Output buttons stay disabled until a display succeeds; viewDisp is the only
                    ' place that turns them back on.
                    Me.toolStripDropDownPrint.Enabled = False
                    Me.toolStripItemExcel.Enabled = False

                    blnRtn = codeSet()
                    If blnRtn = False Then
                        Call errProc("frmZaiko-initSet", "商品コード設定に失敗しました。")
                        Exit Function

                    End If
                Else
                    Call errProc("frmZaiko-initSet", "月の設定に失敗しました。")
                End If
            Else
                Call errProc("frmZaiko-initSet", "年度の設定に失敗しました。")
            End If

        Catch ex As Exception
            initSet = False

        End Try
    End Function
    '---------------------------------------------------------------------------
    ' Summary: 分類順
    '   
    ' Parameters: sender
    '             e
    '   
    ' Return: なし
    '
    '---------------------------------------------------------------------------
    Private Sub opBun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opBun.Click
        Try
            Dim blnRtn As Boolean

            ' bunSet reports False only through an exception, which the Catch here handles. When
            ' the FS40 fetch fails it still returns True, and the display runs over the whole
            ' range.
            blnRtn = bunSet()

            If blnRtn = True Then
                blnRtn = viewDisp()

                If blnRtn = False Then
                    Call errProc("frmZaiko-opBun_Click", "在庫月報表示に失敗しました")
                    Exit Sub

                End If

            Else
                Call errProc("frmZaiko-opBun_Click", "分類設定に失敗しました")
                Exit Sub

            End If
        Catch ex As Exception
            Call errProc("frmZaiko-opBun_Click", ex.ToString)
        End Try
    End Sub
    '---------------------------------------------------------------------------
    ' Summary: コードの順
    '   
    ' Parameters: sender, e
    '   
    ' Return: なし
    '
    '---------------------------------------------------------------------------
    Private Sub opCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opCode.Click
        Try
            Dim blnRtn As Boolean

            ' codeSet always returns True unless it throws, so the message in the Else branch is
            ' not reached through a normal return.
            blnRtn = codeSet()

            If blnRtn = True Then

                blnRtn = viewDisp()

                If blnRtn = False Then
                    Call errProc("frmZaiko-opCode_Click", "在庫月報表示に失敗しました")
                    Exit Sub

                End If

            Else
                Call errProc("frmZaiko-opCode_Click", "分類設定に失敗しました")
                Exit Sub

            End If
        Catch ex As Exception
            Call errProc("frmZaiko-opCode_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Switching to shelf order reloads the range combos from FS49 and then redisplays.
    ''' </summary>
    Private Sub opTana_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opTana.Click
        Try
            Dim blnRtn As Boolean

            blnRtn = tanaSet()

            If blnRtn = True Then

                blnRtn = viewDisp()

                If blnRtn = False Then
                    Call errProc("frmZaiko-opTana_Click", "在庫月報表示に失敗しました")
                    Exit Sub

                End If

            Else
                Call errProc("frmZaiko-opTana_Click", "棚番設定に失敗しました")
                Exit Sub

            End If
        Catch ex As Exception
            Call errProc("frmZaiko-opTana_Click", ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Only toggles the range combos. The list is not refreshed until the user searches. While
    ''' chkAll is checked, the query builders ignore the combos, and both combos are reset to their
    ''' first entry.
    ''' </summary>
    Private Sub chkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click
        Try
            If Me.chkAll.Checked = True Then
                ' SelectedIndex = 0 needs at least one item. The *Set functions disable chkAll on
                ' a failed fetch, which keeps this click from happening with empty combos in that
                ' case.
                Me.cmbStart.SelectedIndex = 0
                Me.cmbEnd.SelectedIndex = 0
                Me.cmbStart.Enabled = False
                Me.cmbEnd.Enabled = False
            Else
                Me.cmbStart.Enabled = True
                Me.cmbEnd.Enabled = True
            End If
        Catch ex As Exception
            Call errProc("frmZaiko-chkAll_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' chkAllData is passed to 在庫管理表データEdit during the display, so toggling it redisplays at once.
    ''' </summary>
    Private Sub chkAllData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllData.Click
        Try
            Dim blnRtn As Boolean

            blnRtn = viewDisp()

            If blnRtn = False Then
                Call errProc("frmZaiko-chkAllData_Click", "リストビュー設定に失敗しました")
            End If

        Catch ex As Exception
            Call errProc("frmZaiko-chkAllData_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Attached by AddHandler in toolStripMenuSet rather than a Handles clause. viewDisp handles
    ''' its own messages, so this only reports a False result or an exception.
    ''' </summary>
    Private Sub toolstripSearch_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim blnRtn As Boolean
        Try

            blnRtn = viewDisp()

            If blnRtn = False Then
                Call errProc("frmZaiko-toolstripSearch_Click", "リストビュー設定に失敗しました")
                Exit Sub

            End If

        Catch ex As Exception
            Call errProc("frmZaiko-toolstripSearch_Click", ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Prints zaikoArrayList exactly as the last display left it, including gkSet's total row. No
    ''' new query is run.
    ''' </summary>
    Private Sub toolstripPrintPut_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim ans As String = Nothing

        Try
            ' The reply is stored in a String and compared with vbYes through Visual Basic's
            ' implicit conversions, so only a Yes answer continues.
            ans = MsgBox("在庫管理表印刷を開始します", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "在庫管理表")


            If ans = vbYes Then
                If Not printMei() Then
                    Call errProc("frmZaiko-toolstripPrintPut_Click", "在庫管理表印刷に失敗しました")
                    Exit Sub

                End If

            End If
        Catch ex As Exception
            Call errProc("frmZaiko-toolstripPrintPut_Click", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Same path as printing, but printMei(True) shows the report in frmKanriPrint instead of
    ''' sending it to the printer.
    ''' </summary>
    Private Sub toolstripPrintPreView_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim ans As String = Nothing

        Try
            ans = MsgBox("在庫管理表プレビューを開始します", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "在庫管理表")


            If ans = vbYes Then
                If Not printMei(True) Then
                    Call errProc("frmZaiko-toolstripPrintPreView_Click", "在庫管理表プレビューに失敗しました")
                    Exit Sub

                End If

            End If
        Catch ex As Exception
            Call errProc("frmZaiko-toolstripPrintPreView_Click", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Unlike print, Excel output queries again through zaikoEdit into its own list, so it reflects
    ''' current data for the combos rather than the rows on screen.
    ''' </summary>
    Private Sub toolstripExcel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim inpDate As String
        Dim ans As String = Nothing

        inpDate = Nothing

        Try

            ans = MsgBox("在庫月報エクセル出力を開始します", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "在庫月報")

            If ans = vbYes Then
                ' Builds the same year-sMark-month text that selDate builds, then converts it with
                ' cnvSeireki before it is passed on.
                inpDate = cmbNen.Text + sMark
                inpDate = inpDate + cmbMonth.Text
                inpDate = cnvSeireki(inpDate)

                If Not zaikoExcel(inpDate) Then
                    Call errProc("frmZaiko-toolstripExcel_Click", "在庫月報Excel出力に失敗しました")
                    Exit Sub

                End If

            End If
        Catch ex As Exception
            Call errProc("frmZaiko-toolstripExcel_Click", ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Closes by disposing directly. The FormClosing handler above then disposes again.
    ''' </summary>
    Private Sub toolstripEnd_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Call Me.Dispose()
        Catch ex As Exception
            Call errProc("frmZaiko-toolstripEnd_Click", ex.ToString)
        End Try
    End Sub
    '------------------------------------------------------------------------------------
    ' Summary: 分類コンボボックスセット
    '   
    ' Parameters: なし
    '   
    ' Return: なし
    '
    '-------------------------------------------------------------------------------------
    Private Function bunSet() As Boolean
        Dim sSql As String = Nothing
        Dim bunArrayList As New ArrayList()
        Dim intIdx As Integer = 0

        Try
            Me.cmbStart.Items.Clear()
            Me.cmbEnd.Items.Clear()
            sSql = "select * from FS40 order by FS40010"
            If Not FETCHCLS.fetchFS40(sSql, bunArrayList) Then
                Me.cmbStart.Enabled = False
                Me.cmbEnd.Enabled = False
                With Me.chkAll
                    .Checked = True
                    .Enabled = False
                End With
                ' Returning True here lets opBun_Click go on to viewDisp with no range available.
                Return True

            End If

            For intIdx = 0 To bunArrayList.Count - 1
                ' Each entry is the FS40010R key padded to three characters followed by the
                ' FS40020R name. limitSet reads the key back with Trim(Left(text, 3)). For
                ' example, key "5" gives "5  " plus the name, which reads back as "5". PadRight
                ' never truncates, so the round trip holds for keys of at most three characters.
                Me.cmbStart.Items.Add(bunArrayList.Item(intIdx).FS40010R.PadRight(3) & bunArrayList.Item(intIdx).FS40020R)
                Me.cmbEnd.Items.Add(bunArrayList.Item(intIdx).FS40010R.PadRight(3) & bunArrayList.Item(intIdx).FS40020R)

            Next

            With Me.cmbStart
                ' Starting disabled with chkAll checked means a freshly loaded list always covers
                ' every category until the user unticks chkAll.
                .SelectedIndex = 0
                .Enabled = False
            End With
            With Me.cmbEnd
                .SelectedIndex = 0
                .Enabled = False

            End With
            With Me.chkAll
                .Checked = True   'デフォルトでONにセット
                .Enabled = True
            End With
            bunSet = True

        Catch ex As Exception
            ' Rethrown so the calling click handler's Catch reports it through errProc.
            Throw

        End Try
    End Function
    '---------------------------------------------------------------------------
    ' Summary: コードコンボボックスセット
    '
    ' Returns: なし
    '   
    ' Parameters: なし
    '
    '--------------------------------------------------------------------------
    Private Function codeSet() As Boolean
        Dim sSql As String = Nothing
        Dim codeArrayList As New ArrayList()
        Dim intIdx As Integer = 0


        Try
            Me.cmbStart.Items.Clear()
            Me.cmbEnd.Items.Clear()
            sSql = "select * from FS30 order by FS30010"

            If Not FETCHCLS.fetchFS30(sSql, codeArrayList) Then

                ' In this state chkAll is unchecked with empty combos. limitSet then finds "" not
                ' less than "", returns True, and the query becomes between '' and ''.
                Me.cmbStart.Enabled = False
                Me.cmbEnd.Enabled = False
                With Me.chkAll

                    .Checked = False
                    .Enabled = False

                End With

                codeSet = False

            Else

                For intIdx = 0 To codeArrayList.Count - 1
                    ' The code is padded to 13 characters and followed by at most 10 characters of
                    ' the name. limitSet reads Left(text, 13) back. For example, code "A001" plus
                    ' nine spaces and the name reads back as "A001".
                    Me.cmbStart.Items.Add(codeArrayList.Item(intIdx).FS30010R.PaDRight(13) & Strings.Left(codeArrayList.Item(intIdx).FS30030R, 10))
                    Me.cmbEnd.Items.Add(codeArrayList.Item(intIdx).FS30010R.PaDRight(13) & Strings.Left(codeArrayList.Item(intIdx).FS30030R, 10))

                Next

                With Me.cmbStart
                    .SelectedIndex = 0
                    .Enabled = False

                End With

                With Me.cmbEnd
                    .SelectedIndex = 0
                    .Enabled = False

                End With

                With Me.chkAll
                    .Checked = True    'デフォルトでONにセット
                    .Enabled = True
                End With

            End If

            codeSet = True

        Catch ex As Exception
            Throw

        End Try

    End Function
    '----------------------------------------------------------------------------------
    ' Summary: 棚番コンボボックスセット
    '   
    ' Parameters: なし
    '            
    ' Return: true 
    '----------------------------------------------------------------------------------
    Private Function tanaSet() As Boolean

        Dim sSql As String = Nothing
        Dim tanaArrayList As New ArrayList()
        Dim intIdx As Long = 0


        Try
            Me.cmbStart.Items.Clear()
            Me.cmbEnd.Items.Clear()
            sSql = "select * from FS49 order by FS49010"

            If Not FETCHCLS.fetchTana(sSql, tanaArrayList) Then
                With Me.cmbStart
                    .Items.Clear()
                    .Enabled = False
                End With

                With Me.cmbEnd
                    .Items.Clear()
                    .Enabled = False
                End With

                With Me.chkAll
                    .Checked = True
                    .Enabled = False

                End With
                Return True
            End If

            For intIdx = 0 To tanaArrayList.Count - 1
                ' Shelf values are added unpadded. limitSet takes Left(text, 13), which is the
                ' whole value when it is 13 characters or fewer.
                Me.cmbStart.Items.Add(tanaArrayList.Item(intIdx).FS49010R)
                Me.cmbEnd.Items.Add(tanaArrayList.Item(intIdx).FS49010R)
            Next

            With Me.cmbStart
                .SelectedIndex = 0
                .Enabled = False
            End With

            With Me.cmbEnd
                .SelectedIndex = 0
                .Enabled = False
            End With

            With Me.chkAll
                .Checked = True   'デフォルトでONにセット
                .Enabled = True
            End With

            tanaSet = True

        Catch ex As Exception
            Throw

        End Try

    End Function
    ''' <summary>
    ''' Rebuilds the columns, loads data and renders it. Every failure is reported inside, so the
    ''' result is True unless an exception is rethrown to the click handler.
    ''' </summary>
    Private Function viewDisp() As Boolean
        Dim viewStr As String = Nothing
        Try

            'リスビューデータセット
            If viewInit() Then

                ' Nothing means the data is ready. Any text is a message for the user, and the
                ' list stays cleared because GetDispData clears it first.
                viewStr = GetDispData()
                If viewStr = Nothing Then
                    ' Output buttons are enabled only on this path. When a message is returned,
                    ' they are disabled again so printing can never use stale or empty rows.
                    If intFunc() Then
                        Me.toolStripDropDownPrint.Enabled = True
                        Me.toolStripItemExcel.Enabled = True
                    Else
                        Call errProc("frmZaiko-viewDisp", "データ表示に失敗しました")

                    End If
                Else
                    MsgBox(viewStr, MsgBoxStyle.Exclamation, "在庫管理表")
                    Me.toolStripDropDownPrint.Enabled = False
                    Me.toolStripItemExcel.Enabled = False

                End If

            Else
                Call errProc("frmZaiko-viewDisp", "リストビュー設定に失敗しました")
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try


    End Function
    '---------------------------------------------------------------------------------------
    ' Summary: リストビュー表示
    '   
    ' Parameters: なし
    '            
    '   
    ' Return: String型 
    '
    '---------------------------------------------------------------------------------------
    Private Function GetDispData() As String

        Dim startCode As String = Nothing
        Dim endCode As String = Nothing
        Dim sortKey As String = Nothing
        Dim stTana As String = Nothing
        Dim dispData As String = Nothing
        Dim sSql As String = Nothing
        Dim endDate As String = Nothing
        Dim keiMonthArray() As String = New String() {}
        Dim monthArray() As String = New String() {}
        Dim tgDate As String = Nothing
        Dim intIdx As Integer = 0

        Try
            ' Cleared before any check, so every message outcome leaves an empty list.
            zaikoView.Items.Clear()
            If limitSet(startCode, endCode, sortKey) Then
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor  'マウスカーソルをビジー状態にする

                ' Last day of each month, indexed by month - 1, with February always 29. For
                ' example, month "02" gives index 1 and "29", and "11" gives index 10 and "30".
                monthArray = New String() {"31", "29", "31", "30", "31", "30", "31", "31", "30", "31", "30", "31"}

                ' sSql starts as Nothing, and Nothing + string yields just the string.
                sSql = sSql + "select * from FS30"

                ' Only when chkAll is unchecked is the range applied, giving "where key between
                ' 'start' and 'end'". Single quotes in the combo text are doubled: start A'1
                ' becomes 'A''1'.
                If Me.chkAll.Checked = False Then
                    sSql = sSql & " where " & sortKey & _
                           " between '" & Replace(startCode, "'", "''") & "'"
                    sSql = sSql & " and '" & Replace(endCode, "'", "''") & "'"

                End If
                ' FS30120 = '1' is always required. It is appended with "and" after a range
                ' clause, or with "where" when there is none.
                If Me.chkAll.Checked = False Then
                    sSql = sSql & " and FS30120 = '1'"

                Else
                    sSql = sSql & " where FS30120 = '1'"

                End If
                sSql = sSql & " order by " & sortKey
                ' Category and shelf orders add FS30010 as a tie-break, so products sharing a
                ' category or shelf come out in code order.
                If Not opCode.Checked Then
                    sSql = sSql + ",FS30010"
                End If

                '在庫月報データをセット
                If FETCHCLS.zaikoSet(sSql, zaikoArrayList) Then
                    '-----------------
                    ' データセット
                    '-----------------
                    'レコード(配列)処理
                    keiMonthArray = Split(selDate, sMark, , CompareMethod.Binary)      '年月を配列にセット()

                    ' stTana goes in as Nothing and is read right afterwards to derive the first
                    ' movement date, so this call decides the start of the period.
                    If FETCHCLS.FZ60Set(selDate, zaikoArrayList, stTana) Then
                        If FETCHCLS.zaikoSyu(selDate, stTana) Then
                            ' FC00280Z "31" means month-end closing: the period starts one month
                            ' after stTana and ends on the table's last day of the selected month.
                            ' Any other value is used as the closing day for the end date.
                            If FC00280Z = "31" Then
                                ' DateAdd returns a Date, which is turned back into text when
                                ' stored in tgDate, so its format follows the current culture
                                ' rather than the sMark form.
                                tgDate = DateAdd("m", 1, (cnvSeireki(stTana)))
                                endDate = selDate + sMark + monthArray(CInt(keiMonthArray(1)) - 1)
                            Else
                                ' The day after the closing day of the stTana month. A closing date
                                ' of 20 May gives a tgDate of 21 May.
                                tgDate = stTana + sMark + FC00280Z
                                tgDate = DateAdd("d", 1, (tgDate))
                                endDate = selDate + sMark + FC00280Z
                            End If
                        ElseIf FC00280Z = "31" Then
                            tgDate = DateAdd("m", 1, (cnvSeireki(stTana)))
                            endDate = selDate + sMark + monthArray(CInt(keiMonthArray(1)) - 1)
                        Else
                            tgDate = stTana + sMark + FC00280Z
                            tgDate = DateAdd("d", 1, (tgDate))
                            endDate = selDate + sMark + FC00280Z
                        End If

                        'データ取得
                        sSql = Nothing

                        ' Movement rows from the day after the previous period through endDate,
                        ' excluding FZ50060 = 99, in date order. The dates are compared as text
                        ' against FZ50040.
                        sSql = "select * from FZ50"
                        sSql = sSql & " where FZ50040 between '"
                        sSql = sSql + tgDate + "'"
                        sSql = sSql + " and '" + endDate + "'"

                        sSql = sSql + " and FZ50060 <> " & 99
                        sSql = sSql & " order by FZ50040"

                    Else
                        ' Without an FZ60Set result, all movements up to the end date are read
                        ' instead, sorted by FZ50120, date, FZ50010 descending, then FZ50050 and
                        ' FZ50060.
                        If FC00280Z = "31" Then
                            endDate = selDate + sMark + monthArray(CInt(keiMonthArray(1)) - 1)
                        Else
                            endDate = selDate + sMark + FC00280Z
                        End If
                        sSql = "select * from FZ50"
                        sSql = sSql & " where FZ50060 <> " & 99
                        sSql = sSql & " and FZ50040 <= '"
                        sSql = sSql & endDate & "'"
                        sSql = sSql & " order by FZ50120,FZ50040,FZ50010 DESC,FZ50050,FZ50060"
                    End If

                    ' zaikoDataSyu receives the product list, the movement query and the blntana
                    ' field. A False result is only logged, and dispData stays Nothing.
                    If zaikoDataSyu(selDate, sSql, zaikoArrayList, blntana) Then

                        ' A False result from 在庫管理表データEdit is treated as "no rows to output".
                        ' gkSet runs only when rows remain, so the total row is appended once per
                        ' successful load.
                        If 在庫管理表データEdit(zaikoArrayList, Me.chkAllData.Checked) Then

                            If Not gkSet(blntana) Then

                                Call errProc("frmZaiko-GetDispData", "合計データ作成に失敗しました")
                            End If
                        Else
                            dispData = "出力データがありません"
                        End If
                    Else

                        Call errProc("frmZaiko-GetDispData", "在庫データ集計に失敗しました")
                    End If

                Else
                    dispData = "商品データが未登録です"


                End If
                Return dispData

            Else
                dispData = "範囲指定に誤りがあります"

            End If

            Return dispData

        Catch ex As Exception
            Throw
        Finally
            ' Restores the cursor on every path, including the early range-error return and
            ' rethrown exceptions.
            Cursor.Current = System.Windows.Forms.Cursors.Default            '通常状態にする
        End Try

    End Function
    ''' <summary>
    ''' Appends one total row to zaikoArrayList holding the sum of carried amounts and the sum of
    ''' stock amounts. Each amount comes from cmpDec over a quantity and a unit price, and rows
    ''' whose zaiCode is empty (such as a total row) are skipped.
    ''' </summary>
    Private Function gkSet(ByVal blnSw As Boolean) As Boolean
        Dim intIdx As Integer = 0
        Dim zaiKin As Long = 0
        Dim zaisub As Long = 0
        Dim total() As Long = New Long(1) {}
        Dim tnkaAns As Single = 0
        Dim zaiDetail As FETCHCLS.Zaiko

        Try
            For intIdx = 0 To zaikoArrayList.Count - 1

                If zaikoArrayList(intIdx).zaiCode <> Nothing Then

                    tnkaAns = zaikoTanka(intIdx, zaikoArrayList)
                    '----------
                    ' (繰越金額計算) 
                    '----------
                    If FC00310Z = "1" Then
                        zaiKin = cmpDec((zaikoArrayList(intIdx).zaiTasu + zaikoArrayList(intIdx).zaiKuri), tnkaAns)

                    Else
                        zaiKin = cmpDec((zaikoArrayList(intIdx).zaiTasu + zaikoArrayList(intIdx).zaiKuri), zaikoArrayList(intIdx).zaiTanka)

                    End If
                    total(0) = total(0) + zaiKin


                    tnkaAns = zaikoTanka(intIdx, zaikoArrayList)
                    '----------
                    ' (在庫金額計算) 
                    '----------
                    If FC00310Z = "1" Then
                        ' Stock quantity is carried (zaiTasu + zaiKuri) plus receipts minus
                        ' issues. For example, 2 + 10 + 5 - 3 = 14 is priced here.
                        zaisub = cmpDec(zaikoArrayList(intIdx).zaiTasu + _
                                        zaikoArrayList(intIdx).zaiKuri + _
                                        zaikoArrayList(intIdx).zaiNyu - _
                                        zaikoArrayList(intIdx).zaiSyu, tnkaAns)

                    Else

                        zaisub = cmpDec(zaikoArrayList(intIdx).zaiTasu + _
                                        zaikoArrayList(intIdx).zaiKuri + _
                                        zaikoArrayList(intIdx).zaiNyu - _
                                        zaikoArrayList(intIdx).zaiSyu, zaikoArrayList(intIdx).zaiKuriTanka)

                    End If


                    total(1) = total(1) + zaisub

                End If
            Next

            ' zaiCode is not assigned on this row, and intFunc and printMei recognise the total by
            ' zaiCode = Nothing.
            zaiDetail = New FETCHCLS.Zaiko()
            zaiDetail.zaiName = "◆◇　合計　◇◆"
            zaiDetail.zaiKuriKin = total(0)
            zaiDetail.zaiKin = total(1)
            zaikoArrayList.Add(zaiDetail)

            gkSet = True

        Catch ex As Exception
            Throw

        End Try
    End Function
    '-------------------------------------------------------------------------------
    ' Summary: 在庫テーブルの設定
    '   
    ' Parameters: なし
    '            
    '   
    ' Return: true 
    '
    '-------------------------------------------------------------------------------
    Private Function intFunc() As Boolean
        Dim listviewItem As ListViewItem
        Dim intLop As Integer = 0
        Dim tnktmp As Single = 0
        Dim tanka As Long
        Dim zaiKin As Long = 0
        Dim zaitana As Single = 0
        Dim zaiKariCnt As Single = 0

        Try
            If zaikoArrayList.Count > 0 Then
                ' The "*" marker is shown when the stock-count flag from the last load is set.
                If blntana Then
                    Me.lbTana.Text = "*"
                Else
                    Me.lbTana.Text = Nothing
                End If
                With zaikoView
                    .Items.Clear()

                    For intLop = 0 To zaikoArrayList.Count - 1

                        listviewItem = New ListViewItem

                        ' The total row's sub-items line up as: name (1), blank carried quantity
                        ' (2), carried amount (3), four blanks for receipts, issues, stock and
                        ' unit price (4–7), then stock amount (8).
                        If zaikoArrayList.Item(intLop).zaiCode = Nothing Then
                            listviewItem.SubItems.Add(zaikoArrayList.Item(intLop).zaiName)
                            listviewItem.SubItems.Add("")
                            listviewItem.SubItems.Add(Format(zaikoArrayList.Item(intLop).zaiKuriKin, "###,##0"))
                            listviewItem.SubItems.Add("")
                            listviewItem.SubItems.Add("")
                            listviewItem.SubItems.Add("")
                            listviewItem.SubItems.Add("")
                            listviewItem.SubItems.Add(Format(zaikoArrayList.Item(intLop).zaiKin, "###,##0"))
                            .Items.Add(listviewItem)

                        Else

                            tnktmp = zaikoTanka(intLop, zaikoArrayList)

                            ' Carried quantity is zaiTasu + zaiKuri. For example, 2 and 10 give
                            ' 12, shown in column 2.
                            zaiKariCnt = zaikoArrayList(intLop).zaiTasu + _
                                         zaikoArrayList(intLop).zaiKuri

                            If FC00310Z = "1" Then
                                ' tanka receives the carried amount for column 3, not a unit
                                ' price. It is priced by zaikoTanka under FC00310Z "1", otherwise
                                ' by zaiTanka.
                                tanka = cmpDec(zaiKariCnt, tnktmp)

                            Else
                                tanka = cmpDec(zaiKariCnt, zaikoArrayList(intLop).zaiTanka)

                            End If

                            ' Closing stock is carried + receipts − issues. For example, 12 + 5 −
                            ' 3 = 14.
                            zaitana = zaiKariCnt + _
                                      zaikoArrayList(intLop).zaiNyu - _
                                      zaikoArrayList(intLop).zaiSyu

                            If FC00310Z = "1" Then
                                zaiKin = cmpDec(zaitana, tnktmp)

                            Else
                                zaiKin = cmpDec(zaitana, zaikoArrayList(intLop).zaiKuriTanka)

                            End If

                            listviewItem.Text = zaikoArrayList.Item(intLop).zaiCode
                            listviewItem.SubItems.Add(zaikoArrayList.Item(intLop).zaiName)
                            listviewItem.SubItems.Add(Format(zaiKariCnt, editSu(0)))

                            listviewItem.SubItems.Add(Format(tanka, "###,##0"))
                            listviewItem.SubItems.Add(Format(zaikoArrayList.Item(intLop).zaiNyu, editSu(0)))
                            listviewItem.SubItems.Add(Format(zaikoArrayList.Item(intLop).zaiSyu, editSu(0)))
                            listviewItem.SubItems.Add(Format(zaitana, editSu(0)))

                            ' The unit price column shows whichever price valued the stock amount:
                            ' the zaikoTanka result or zaiKuriTanka.
                            If FC00310Z = "1" Then
                                listviewItem.SubItems.Add(Format(tnktmp, "###0.00"))
                            Else
                                listviewItem.SubItems.Add(Format(zaikoArrayList.Item(intLop).zaiKuriTanka, "###0.00"))
                            End If

                            listviewItem.SubItems.Add(Format(zaiKin, "###,##0")) '評価額商品量 * （繰越金額/繰越量）
                            .Items.Add(listviewItem)
                        End If

                    Next
                    .Select()
                    ' The count includes the total row, so 20 products plus the total widen the
                    ' view by 14 pixels. viewInit resets it to 765 on the next display.
                    If zaikoArrayList.Count > 20 Then
                        zaikoView.Width = 779
                    Else
                        zaikoView.Width = 765
                    End If

                End With
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Clears and re-adds the nine columns and resets the width on every display. Rows are not
    ''' cleared here; GetDispData does that. The column order must match the sub-item order written
    ''' by intFunc.
    ''' </summary>
    Private Function viewInit() As Boolean

        Try

            With Me.zaikoView

                'ヘッダセット
                .Columns.Clear()
                .Width = 765

                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True
                .Columns.Add("コード", 80, HorizontalAlignment.Right)
                .Columns.Add("商品名", 200, HorizontalAlignment.Left)
                .Columns.Add("繰越数", 60, HorizontalAlignment.Right)
                .Columns.Add("繰越金額", 80, HorizontalAlignment.Right)

                .Columns.Add("入庫数", 60, HorizontalAlignment.Right)
                .Columns.Add("出庫数", 60, HorizontalAlignment.Right)
                .Columns.Add("在庫数", 60, HorizontalAlignment.Right)
                .Columns.Add("評価単価", 80, HorizontalAlignment.Right)
                .Columns.Add("在庫金額", 80, HorizontalAlignment.Right)
            End With
            Return True

        Catch ex As Exception
            Throw

        End Try

    End Function

    '-----------------------------------------------------------------------------------------
    ' Summary: Excel出力処理
    '   
    ' Parameters: 対象年月
    '            
    '   
    ' Return: true 
    '-----------------------------------------------------------------------------------------
    Private Function zaikoExcel(ByVal inpDate As String) As Boolean
        Dim blnRtn As Boolean
        Dim zaikoExcelArray As New ArrayList()
        Dim xlApp As Object = New Object()
        Dim intLine As Long = 0
        Dim intIdx As Integer = 0
        Dim zaikosu As Single = 0
        Dim zaisub As Single = 0
        Dim totalCol As Integer
        Dim totalArray() As Long = New Long(1) {}
        Dim zaicalc As Long
        Dim zaisubcalc As Long
        Dim tnktmp As Single = 0
        '新規追加----------------------------------------------------------------
        Dim zaiTgTanaSu As Long = 0
        Dim zaiSaSu As Long = 0
        Dim zaiSaMon As Long = 0
        Dim tanaTotal As Long = 0
        Dim blndate As String
        Dim HasuRtn As Single = 0
        'End 新規追加----------------------------------------------------------------

        Try

            '在庫月報データをセット
            blndate = zaikoEdit(inpDate, zaikoExcelArray, blnRtn)

            If blndate = Nothing Then
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor  'マウスカーソルをビジー状態にする
                ' CreateObject starts Excel through COM, so this needs Excel installed. Every
                ' later member call on xlApp is late-bound.
                xlApp = CreateObject("Excel.Application")
                With xlApp
                    .Workbooks.Add()
                    With .Worksheets("Sheet1")
                        .Select()

                        If Not sheetDefine(xlApp.Worksheets("Sheet1"), blnRtn) Then
                            Call errProc("frmZaiko-zaikoExcel", "ｼｰﾄの定義に失敗しました。")

                        Else
                            '----------------
                            '見出し作成
                            '----------------

                            If Not hedFunc(xlApp.Worksheets("Sheet1"), blnRtn) Then

                                Call errProc("frmZaiko-zaikoExcel", "見出し作成に失敗しました。")

                            Else

                                '========================================================================
                                'リストデータ作成　
                                '========================================================================
                                intLine = 3     'リストヘッドカウント更新
                                ' The local list has no gkSet total row, because zaikoEdit never
                                ' calls gkSet, so totals are accumulated inside this loop instead.
                                For intIdx = 0 To zaikoExcelArray.Count - 1

                                    ' Incremented before writing, so the first product lands on
                                    ' row 4. With two products the rows are 4 and 5, and the total
                                    ' goes to row 6.
                                    intLine = intLine + 1
                                    tnktmp = zaikoTanka(intIdx, zaikoExcelArray)

                                    '----------
                                    ' (計算) 
                                    '----------
                                    zaikosu = (zaikoExcelArray(intIdx).zaiTasu + zaikoExcelArray(intIdx).zaiKuri)
                                    zaisub = zaikosu + zaikoExcelArray(intIdx).zaiNyu - zaikoExcelArray(intIdx).zaiSyu     '在庫数

                                    ' The carried amount here is always priced with the zaikoTanka
                                    ' result, while the stock amount follows the FC00310Z choice
                                    ' below.
                                    zaicalc = cmpDec(zaikosu, tnktmp)

                                    '----------
                                    ' (在庫金額計算) 
                                    '----------
                                    If FC00310Z = "1" Then
                                        zaisubcalc = cmpDec(zaisub, tnktmp)

                                    Else
                                        zaisubcalc = cmpDec(zaisub, zaikoExcelArray(intIdx).zaiKuriTanka)

                                    End If
                                    '金額トータル

                                    totalArray(0) = totalArray(0) + zaicalc
                                    totalArray(1) = totalArray(1) + zaisubcalc
                                    '-------------------
                                    ' エクセル印字（開始） 
                                    '-------------------
                                    .Cells(intLine, 1).NumberFormat = "@"     '書式を文字列（@）に設定
                                    .Cells(intLine, 1).Value = zaikoExcelArray(intIdx).zaiCode
                                    .Cells(intLine, 2).Value = zaikoExcelArray(intIdx).zaiName

                                    .Cells(intLine, 3).Value = Format(zaikosu, "###,##0")
                                    .Cells(intLine, 4).Value = Format(zaicalc, "###,##0")
                                    .Cells(intLine, 5).Value = Format(zaikoExcelArray(intIdx).zaiNyu, "###,##0")
                                    .Cells(intLine, 6).Value = Format(zaikoExcelArray(intIdx).zaiSyu, "###,##0")
                                    .Cells(intLine, 7).Value = Format(zaisub, "###,##0")

                                    If FC00310Z = "1" Then
                                        .Cells(intLine, 8).Value = Format(tnktmp, "#####0.00")
                                    Else
                                        .Cells(intLine, 8).Value = Format(zaikoExcelArray(intIdx).zaiKuriTanka, "#####0.00")
                                    End If

                                    .Cells(intLine, 9).Value = Format(zaisubcalc, "###,##0")

                                    If blnRtn Then
                                        '----------
                                        ' (棚卸データ書き込み) 
                                        '----------
                                        '端数単位で四捨五入
                                        zaiTgTanaSu = cmpDec(zaikoExcelArray(intIdx).zaiTgTanaSu, zaikoExcelArray(intIdx).zaiTgTanka)
                                        ' Difference quantity is counted minus book stock. For
                                        ' example, a count of 12 against a stock of 14 gives −2,
                                        ' which cmpDec then prices with zaiTgTanka.
                                        HasuRtn = zaikoExcelArray(intIdx).zaiTgTanaSu - zaisub
                                        zaiSaMon = cmpDec(HasuRtn, zaikoExcelArray(intIdx).zaiTgTanka)
                                        zaiSaSu = zaiSaSu + zaiSaMon     '差異金額計
                                        tanaTotal = tanaTotal + zaiTgTanaSu
                                        .Cells(intLine, 10).Value = Format(zaikoExcelArray(intIdx).zaiTgTanaSu, "##0")
                                        .Cells(intLine, 11).Value = Format(zaiTgTanaSu, "###,##0")
                                        .Cells(intLine, 12).Value = Format(HasuRtn, "##0")
                                        .Cells(intLine, 13).Value = Format(zaiSaMon, "###,##0")

                                    End If

                                    ' Called once per row with the index and the row count. The
                                    ' final call after the loop passes Nothing, 0, 0 and the
                                    ' title.
                                    Call barDisp("在庫月報", intIdx, zaikoExcelArray.Count, Nothing)

                                Next

                                .Cells(intLine + 1, 2).Value = "□□　合計　□□"
                                .Cells(intLine + 1, 4).Value = Format(totalArray(0), "###,##0")
                                .Cells(intLine + 1, 9).Value = Format(totalArray(1), "###,##0")

                                If blnRtn Then

                                    .Cells(intLine + 1, 11).Value = Format(tanaTotal, "###,##0")
                                    .Cells(intLine + 1, 13).Value = Format(zaiSaSu, "###,##0")
                                    totalCol = 13
                                Else

                                    totalCol = 9

                                End If

                                With .Range(.Cells(intLine + 1, 1), .Cells(intLine + 1, totalCol))
                                    .Borders(xlEdgeTop).LineStyle = xlContinuous
                                    .Borders(xlEdgeBottom).LineStyle = xlContinuous
                                End With

                                '----------
                                ' (ページ設定の実行) 
                                '----------
                                If Not printSetup(xlApp.Worksheets("Sheet1"), "$1:$3", 0, 0) Then
                                    Call errProc("clsfrmZaiko-zaikoPrt", "ﾍﾟｰｼﾞ設定に失敗しました。")

                                End If

                                With .UsedRange
                                    .Font.Size = 10
                                End With

                                .Cells(3, 1).Select()
                                Call barDisp(Nothing, 0, 0, "在庫月報")

                            End If

                        End If

                    End With

                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    ' The workbook is made visible and left open for the user. Nothing is saved or
                    ' closed here.
                    .Visible = True
                End With

            Else
                ' zaikoEdit's message text, such as a bad range or no data, is shown instead of
                ' opening Excel.
                MsgBox(blndate, MsgBoxStyle.Information, "在庫月報")

            End If

            Return True

        Catch ex As Exception
            Throw

        Finally

            ' xlApp starts as a plain Object, so the IsComObject test skips the release when
            ' Excel was never started. Only the Application reference is released here; the
            ' wrappers from the late-bound Workbooks, Worksheets and Cells calls are left to
            ' GC.Collect.
            If xlApp IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(xlApp) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            End If
            xlApp = Nothing
            System.GC.Collect()
        End Try
    End Function
    '----------------------------------------------------------------------------------------
    ' Summary:在庫月報列幅設定処理
    '   
    ' Parameters: wsName, blntana
    '            
    '   
    ' Return: true 
    '
    '----------------------------------------------------------------------------------------
    Private Function sheetDefine(ByVal wsName As Object, ByVal blntana As Boolean) As Boolean
        Try
            With wsName
                .Columns("A").ColumnWidth = 12.5 'コード
                .Columns("B").ColumnWidth = 32   '商品名
                .Columns("C").ColumnWidth = 10.75  '繰越数
                .Columns("D").ColumnWidth = 10.75  '繰越金額
                .Columns("E").ColumnWidth = 10     '入庫数
                .Columns("F").ColumnWidth = 10     '出庫数
                .Columns("G").ColumnWidth = 10.75   '在庫数
                .Columns("H").ColumnWidth = 10      '評価単価
                .Columns("I").ColumnWidth = 10      '在庫金額

                If blntana Then

                    .Columns("J").ColumnWidth = 10

                    .Columns("K").ColumnWidth = 10
                    .Columns("L").ColumnWidth = 10
                    .Columns("M").ColumnWidth = 10

                End If


            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes header rows 1 to 3: period and title in row 1, creation date in row 2, column
    ''' captions in row 3. Row 3's border span (9 or 13 columns) matches the data layout in
    ''' zaikoExcel.
    ''' </summary>
    Private Function hedFunc(ByVal wsName As Object, ByVal blntana As Boolean) As Boolean
        Dim zaiTotalCol As Integer = 0

        Try
            With wsName
                ' Uses the combo texts as displayed, not the converted date passed to zaikoExcel.
                .Cells(1, 1).Value = cmbNen.Text & "年" & cmbMonth.Text & "月度分"
                With .Range(.Cells(1, 3), .Cells(1, 4))
                    .MergeCells = True
                    .HorizontalAlignment = xlCenter
                    .Value = "在庫月報"

                End With

                With .Range(.Cells(1, 5), .Cells(1, 5))

                    .HorizontalAlignment = xlCenter
                    .Value = "【" & sortName() & "】"

                End With

                With .Range(.Cells(1, 8), .Cells(1, 8))
                    .Value = "(期首より" & keiM(Me.cmbMonth.Text) & "ケ月)"

                End With

                .Cells(2, 1).Value = System.DateTime.Today & "作成"

                If blntana Then
                    zaiTotalCol = 13
                Else
                    zaiTotalCol = 9
                End If

                With .Range(.Cells(3, 1), .Cells(3, zaiTotalCol)) 'ヘッダー部
                    .HorizontalAlignment = xlCenter
                    .Borders(xlEdgeTop).LineStyle = xlContinuous
                    .Borders(xlEdgeBottom).LineStyle = xlContinuous
                End With
                .Cells(3, 1).Value = "コード"
                .Cells(3, 2).Value = "商品名"
                .Cells(3, 3).Value = "繰越数"
                .Cells(3, 4).Value = "繰越金額"
                .Cells(3, 5).Value = "当月入庫数"
                .Cells(3, 6).Value = "当月出庫数"
                .Cells(3, 7).Value = "在庫数"
                .Cells(3, 8).Value = "評価単価"
                .Cells(3, 9).Value = "在庫金額"
                If blntana Then
                    .Cells(3, 10).Value = "棚卸数量"
                    .Cells(3, 11).Value = "棚卸金額"
                    .Cells(3, 12).Value = "差異数量"
                    .Cells(3, 13).Value = "差異金額"
                End If
            End With
            Return True
        Catch ex As Exception
            Throw

        End Try
    End Function
    '---------------------------------------------------------------------------------------
    ' Summary: 開始と終了の範囲指定処理
    '   
    ' Parameters: startCode, endCode, sortKey
    '
    '   
    ' Return: true 
    '---------------------------------------------------------------------------------------
    Private Function limitSet(ByRef StartCode As String, ByRef EndCode As String, ByRef sortKey As String) As Boolean
        Try
            ' Set first so every path that does not hit a Return False reports success.
            limitSet = True

            If Me.opBun.Checked Then
                sortKey = "FS30020"

                If Me.chkAll.Checked = True Then '全てのデータを選ばれる場合TRUE
                    StartCode = " "
                    EndCode = "FFF"

                Else

                    'Endの分類が、Startの分類よりも前であればFalseを返す
                    If Trim(Strings.Left(Me.cmbEnd.Text, 3)) < Trim(Strings.Left(Me.cmbStart.Text, 3)) Then
                        Return False

                    End If
                    StartCode = Trim(Strings.Left(Me.cmbStart.Text, 3))
                    EndCode = Trim(Strings.Left(Me.cmbEnd.Text, 3))

                End If

            ElseIf Me.opCode.Checked Then
                sortKey = "FS30010"

                If Me.chkAll.Checked = True Then
                    StartCode = " "
                    EndCode = "FFFFFFFFFFFFF"

                Else

                    If Trim(Strings.Left(Me.cmbEnd.Text, 13)) < Trim(Strings.Left(Me.cmbStart.Text, 13)) Then
                        Return False
                    End If

                    StartCode = Trim(Strings.Left(Me.cmbStart.Text, 13))
                    EndCode = Trim(Strings.Left(Me.cmbEnd.Text, 13))

                End If

            Else
                ' The final Else covers shelf order. It uses FS30100 of the product table with the
                ' same 13-character width as code order.
                sortKey = "FS30100"

                If Me.chkAll.Checked = True Then
                    StartCode = " "
                    EndCode = "FFFFFFFFFFFFF"
                Else

                    If Trim(Strings.Left(Me.cmbEnd.Text, 13)) < Trim(Strings.Left(Me.cmbStart.Text, 13)) Then
                        Return False

                    End If
                    StartCode = Trim(Strings.Left(Me.cmbStart.Text, 13))
                    EndCode = Trim(Strings.Left(Me.cmbEnd.Text, 13))

                End If
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function
    '--------------------------------------------------------------------------------------
    ' Summary:棚卸がなされ日付判定処理
    '   
    ' Parameters: inpDate, tanaDate
    '
    '   
    ' Return: True 
    '
    '-------------------------------------------------------------------------------------
    Private Function tanaIn(ByVal inpDate As String, ByVal tanaDate As String) As Boolean

        Try
            '帳簿データの年月が棚卸年月と一致 その前を探す　なければ、繰越金額 = 0　一致の場合その金額
            If inpDate = tanaDate Then
                Return True

            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Recomputed from the combos on every call, so GetDispData always works with the year and
    ''' month currently selected, converted by cnvSeireki.
    ''' </summary>
    Private Function selDate() As String
        Dim StockDate As String = Nothing
        StockDate = cmbNen.Text & sMark
        StockDate = StockDate & cmbMonth.Text
        StockDate = cnvSeireki(StockDate)
        Return StockDate
    End Function

    ''' <summary>
    ''' Loads the Excel rows. The zaikoArrayList and blntana parameters shadow the fields, so the
    ''' screen list and flag are not touched. Unlike GetDispData, there is no FS30120 filter and no
    ''' FC00280Z closing-day handling, and gkSet is never called. It returns Nothing on success, or
    ''' a message for the caller to show.
    ''' </summary>
    Private Function zaikoEdit(ByVal inpDate As String, _
                               ByRef zaikoArrayList As ArrayList, _
                               ByRef blntana As Boolean) As String
        Dim StartCode As String = Nothing
        Dim EndCode As String = Nothing
        Dim sortKey As String = Nothing
        Dim stTana As String = Nothing
        Dim sSql As String = Nothing
        Dim endDate As String = Nothing
        Dim dispData As String = Nothing
        Dim keiMonthArray() As String = New String() {}
        Dim monthArray() As String = New String() {}
        Dim tgDate As String = Nothing

        Try
            monthArray = New String() {"31", "29", "31", "30", "31", "30", "31", "31", "30", "31", "30", "31"}

            If limitSet(StartCode, EndCode, sortKey) Then
                sSql = "select * from FS30"
                ' Same range rule as GetDispData: the clause is added only with chkAll unchecked,
                ' and quotes are doubled.
                If Me.chkAll.Checked = False Then
                    sSql = sSql & " where " & sortKey & _
                           " between '" & Replace(StartCode, "'", "''") & "'"
                    sSql = sSql & " and '" & Replace(EndCode, "'", "''") & "'"

                End If
                sSql = sSql & " order by " & sortKey
                If Not opCode.Checked Then
                    sSql = sSql + ",FS30010"
                End If
                If FETCHCLS.zaikoSet(sSql, zaikoArrayList) Then '１取得
                    '-----------------
                    ' データセット
                    '-----------------
                    'レコード(配列)処理
                    keiMonthArray = Split(inpDate, sMark, , CompareMethod.Binary)      '年月を配列にセット()

                    If FETCHCLS.FZ60Set(inpDate, zaikoArrayList, stTana) Then

                        If FETCHCLS.zaikoSyu(inpDate, stTana) Then
                            ' The period always ends on the table's last day of the month. It
                            ' starts one month after stTana when zaikoSyu succeeds, otherwise on
                            ' day 01 of inpDate.
                            tgDate = DateAdd("m", 1, (cnvSeireki(stTana)))
                            endDate = inpDate + sMark + monthArray(CInt(keiMonthArray(1)) - 1)
                        Else
                            tgDate = inpDate + sMark + "01"
                            endDate = inpDate + sMark + monthArray(CInt(keiMonthArray(1)) - 1)
                        End If

                        '年月データセット
                        sSql = Nothing

                        sSql = "select * from FZ50"

                        sSql = sSql & " where FZ50040 between '"
                        sSql = sSql + tgDate + "'"
                        sSql = sSql + " and '" + endDate + "'"
                        sSql = sSql + " and FZ50060 <> " & 99

                        sSql = sSql & " order by FZ50040"
                    Else
                        sSql = "select * from FZ50"
                        sSql = sSql & " where FZ50060 <> " & 99
                        sSql = sSql & " and FZ50040 <= '"
                        sSql = sSql & inpDate + sMark + monthArray(CInt(keiMonthArray(1)) - 1) & "'"
                        sSql = sSql & " order by FZ50120,FZ50040,FZ50010 DESC,FZ50050,FZ50060"

                    End If
                    '------------------------
                    '  在庫データ新仕様に変更
                    '------------------------
                    If zaikoDataSyu(inpDate, sSql, zaikoArrayList, blntana) Then

                        ' Only an empty result becomes a message. A zaikoDataSyu failure is logged
                        ' below and still returns Nothing, so zaikoExcel goes on to write whatever
                        ' the list holds.
                        If Not 在庫管理表データEdit(zaikoArrayList, Me.chkAllData.Checked) Then
                            dispData = "印刷データが存在しません"
                        End If
                    Else
                        Call errProc("frmZaiko-zaikoEdit", "在庫集計処理に失敗しました。")

                    End If

                Else
                    dispData = "印刷データが存在しません"

                End If

            Else
                dispData = "範囲指定に誤りがあります"

            End If

            Return dispData

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Fills the report held by frmKanriPrint from zaikoArrayList, then prints it or, with
    ''' blnPreView, shows a preview. Any nonzero return code from BeginDoc, NewPage, DrawForm or
    ''' EndDoc stops with False. The stock-count totals are collected while the detail rows are
    ''' written and are emitted on gkSet's total row, which comes last in the list.
    ''' </summary>
    Private Function printMei(Optional ByVal blnPreView As Boolean = False) As Boolean
        Dim intLine As Integer = 0
        Dim extLine As Integer = 0
        Dim rw As Integer = 0
        Dim PageSet As Integer = 0
        Dim keiMonth As String
        Dim zaicalc As Single = 0
        Dim zaisub As Single = 0
        Dim sysLine As Integer = 0
        Dim SetRtn As Integer
        Dim totalArray() As Long = New Long(1) {}
        '新規追加-----------------------------------------------------------------------------
        Static zaiKariKin(1) As Long
        Dim zaiSaSu As Long = 0
        Dim zaiSaMon As Long = 0
        Dim tanaTotal As Long = 0
        Dim zaiTgTanaSu As Long = 0
        Dim tnkaAns As Single = 0
        Dim HasuRtn As Single = 0

        '年月ヘッダ作成　処理年
        keiMonth = keiM(cmbMonth.Text)

        Try
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor  'マウスカーソルをビジー状態にする
            With frmKanriPrint.管理表AxFBRX.FbReports
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor  'マウスカーソルをビジー状態にする
                frmKanriPrint.Text = "在庫管理表"
                ' The report layout file is looked up in the FBD folder under the application path
                ' returned by FETCHCLS.GetAppPath.
                .FileName = FETCHCLS.GetAppPath() & "\FBD\ZAIKO.fbd"
                .Title = "在庫管理表プリンタ出力"
                .PaperName = "A4"

                '帳票ファイル作成処理開始
                SetRtn = .BeginDoc

                If SetRtn <> 0 Then
                    Return False
                End If

                For intLine = 0 To zaikoArrayList.Count - 1

                    'ヘッダ出力判定
                    If PageSet = 0 Then

                        SetRtn = .NewPage

                        If SetRtn <> 0 Then
                            Return False
                        End If
                        PageSet = PageSet + 1

                        If Not zaikoHeader(PageSet, keiMonth) Then
                            Return False
                        End If

                    End If

                    ' Checked before a row is written, and rw counts only detail rows. Each page
                    ' therefore holds 31 detail rows: after the 31st, rw is 31 and the next row
                    ' starts a new page.
                    If rw > 30 Then
                        'ページセット更新処理
                        SetRtn = .DrawForm

                        If SetRtn <> 0 Then
                            Return False
                        End If

                        SetRtn = .NewPage

                        If SetRtn <> 0 Then
                            Return False
                        End If

                        PageSet = PageSet + 1

                        rw = 0
                        extLine = 0
                        '---------------
                        ' ヘッダー定義
                        '---------------
                        If Not zaikoHeader(PageSet, keiMonth) Then
                            Return False
                        End If
                    End If

                    ' The total row is written at the current extLine without advancing extLine or
                    ' rw, so it shares the next free line on the last page.
                    If zaikoArrayList.Item(intLine).zaiCode = Nothing Then

                        '-----------------
                        ' フィールドセット（合計行）
                        '-----------------
                        sysLine = .setFieldLines(extLine, "商品名", zaikoArrayList.Item(intLine).zaiName)
                        sysLine = .setFieldLines(extLine, "繰越金額", Format(zaikoArrayList.Item(intLine).zaiKuriKin, "#,##0"))
                        sysLine = .setFieldLines(extLine, "在庫金額", Format(zaikoArrayList.Item(intLine).zaiKin, "#,##0"))

                        ' tanaTotal and zaiSaSu are complete here only because gkSet places the
                        ' total row after every detail row.
                        If blntana = True Then
                            .setFieldLines(extLine, "棚卸金額", Format(tanaTotal, "#,##0"))
                            sysLine = .setFieldLines(extLine, "差異金額", Format(zaiSaSu, "#,##0"))
                        End If
                    Else

                        tnkaAns = zaikoTanka(intLine, zaikoArrayList)

                        ' Same quantities as intFunc: carried = zaiTasu + zaiKuri, stock = carried
                        ' + receipts − issues.
                        zaicalc = (zaikoArrayList(intLine).zaiTasu + zaikoArrayList(intLine).zaiKuri)
                        zaisub = zaicalc + zaikoArrayList(intLine).zaiNyu - zaikoArrayList(intLine).zaiSyu     '在庫数

                        '----------
                        ' (金額計算) 
                        '----------
                        totalArray(0) = cmpDec(zaicalc, tnkaAns)
                        If FC00310Z = "1" Then
                            totalArray(1) = cmpDec(zaisub, tnkaAns)
                        Else
                            totalArray(1) = cmpDec(zaisub, zaikoArrayList(intLine).zaiKuriTanka)
                        End If

                        '金額トータル
                        zaiKariKin(0) = zaiKariKin(0) + totalArray(0)
                        zaiKariKin(1) = zaiKariKin(1) + totalArray(1)

                        '-----------------
                        ' フィールドセット
                        '-----------------
                        sysLine = .setFieldLines(extLine, "コード", zaikoArrayList.Item(intLine).zaiCode)
                        sysLine = .setFieldLines(extLine, "商品名", zaikoArrayList.Item(intLine).zaiName)
                        sysLine = .setFieldLines(extLine, "繰越数", Format(zaicalc, editSu(0)))
                        sysLine = .setFieldLines(extLine, "繰越金額", Format(totalArray(0), "#,##0"))
                        sysLine = .setFieldLines(extLine, "入庫数", Format(zaikoArrayList.Item(intLine).zaiNyu, editSu(0)))
                        sysLine = .setFieldLines(extLine, "出庫数", Format(zaikoArrayList.Item(intLine).zaiSyu, editSu(0)))
                        sysLine = .setFieldLines(extLine, "在庫数", Format(zaisub, editSu(0)))

                        If FC00310Z = "1" Then
                            .setFieldLines(extLine, "評価単価", Format(tnkaAns, "#####0.00"))
                        Else
                            .setFieldLines(extLine, "評価単価", Format(zaikoArrayList.Item(intLine).zaiKuriTanka, "#####0.00"))
                        End If

                        sysLine = .setFieldLines(extLine, "在庫金額", Format(totalArray(1), "#,##0"))

                        '棚卸が行われた商品の出力（期間内）
                        If blntana = True Then
                            '端数単位で四捨五入
                            zaiTgTanaSu = cmpDec(zaikoArrayList(intLine).zaiTgTanaSu, zaikoArrayList(intLine).zaiTgTanka)

                            ' Counted minus book stock. For example, 12 counted against 14 in
                            ' stock gives −2, priced with zaiTgTanka into zaiSaMon and summed into
                            ' zaiSaSu.
                            HasuRtn = zaikoArrayList(intLine).zaiTgTanaSu - zaisub

                            zaiSaMon = cmpDec(HasuRtn, zaikoArrayList(intLine).zaiTgTanka)
                            zaiSaSu = zaiSaSu + zaiSaMon

                            tanaTotal = tanaTotal + zaiTgTanaSu
                            sysLine = .setFieldLines(extLine, "棚卸数", Format(zaikoArrayList(intLine).zaiTgTanaSu, editSu(0)))
                            .setFieldLines(extLine, "棚卸金額", Format(zaiTgTanaSu, "#,##0"))

                            sysLine = .setFieldLines(extLine, "差異数", Format(HasuRtn, editSu(0)))
                            sysLine = .setFieldLines(extLine, "差異金額", Format(zaiSaMon, "#,##0"))

                        End If

                        ' Advanced only for detail rows, and reset to 0 whenever a new page
                        ' starts, so it is the line index within the current page.
                        extLine = extLine + 1
                        rw = rw + 1

                    End If

                Next

                'ドキュメント作成処理終了
                SetRtn = .DrawForm

                If SetRtn <> 0 Then
                    Return False
                End If

                SetRtn = .EndDoc

                If SetRtn <> 0 Then
                    Return False
                End If

                'プレビュー処理
                If blnPreView Then
                    'プレビュー実行

                    .Preview()

                    With frmKanriPrint
                        ' Shown as an MDI child of ShelfNeo, like frmDenSearch: Mono draws no caption or
                        ' close box for a form added to ShelfNeo.Controls.
                        .TopLevel = False
                        .Location = New Point(30, 30)
                        .MdiParent = ShelfNeo
                        .Show()
                        .BringToFront()

                    End With

                Else
                    'プリントアウト処理（呼び出し）
                    .Print()

                End If

            End With

            Return True

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Fills the header fields for one page: today's date from Now, the selected year and month,
    ''' the elapsed-month text and the page number. It is called once for each new page.
    ''' </summary>
    Private Function zaikoHeader(ByVal intPageCnt As Integer, _
                                 ByVal keiMonth As String) As Boolean

        Dim sysLine As Integer = 0

        Try

            With frmKanriPrint.管理表AxFBRX.FbReports

                sysLine = .setFieldText("処理年", Now.Year)
                sysLine = .setFieldText("処理月", Now.Month)
                sysLine = .setFieldText("処理日", Now.Day)
                sysLine = .setFieldText("作成年", Me.cmbNen.Text)
                sysLine = .setFieldText("作成月", Me.cmbMonth.Text)
                sysLine = .setFieldText("経過月", keiMonth)
                sysLine = .setFieldText("ページカウンタ", intPageCnt)

            End With

            Return True

        Catch ex As Exception
            Throw

        End Try

    End Function
    ''' <summary>
    ''' Returns the sort label for the Excel header. Shelf order is the fallback when neither
    ''' category nor code order is checked.
    ''' </summary>
    Private Function sortName() As String
        Dim strTemp As String = Nothing

        Try

            If opBun.Checked Then
                strTemp = "分類順"

            ElseIf opCode.Checked Then
                strTemp = "ｺｰﾄﾞ順"

            Else
                strTemp = "棚番順"

            End If

            Return strTemp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the toolbar and attaches the click handlers. Each call adds another handler to every
    ''' item, so it must run once per form; Load is its only caller here.
    ''' </summary>
    Private Sub toolStripMenuSet(ByVal toolStripName As ToolStrip)

        Try
            ' If this throws, for example because an icon file is missing, the Catch runs before
            ' the AddHandler lines, and the buttons are left without handlers.
            toolStripItemsSet(toolStripName, Me.toolStripItemSearch, Me.toolStripDropDownPrint, Me.toolStripItemPrint, Me.toolStripItemPrintPreView, Me.toolStripItemExcel, Me.toolStripSep, Me.toolStripItemEnd)

            ' クリックイベントを紐づける
            AddHandler Me.toolStripItemSearch.Click, AddressOf toolstripSearch_Click
            AddHandler Me.toolStripItemPrint.Click, AddressOf toolstripPrintPut_Click
            AddHandler Me.toolStripItemPrintPreView.Click, AddressOf toolstripPrintPreView_Click
            AddHandler Me.toolStripItemExcel.Click, AddressOf toolstripExcel_Click
            AddHandler Me.toolStripItemEnd.Click, AddressOf toolstripEnd_Click


        Catch ex As Exception
            Call errProc("frmNpShiire-toolStripMenuSet", ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' 在庫管理表・入出庫台帳の共通ツールバー（検索・印刷・エクセル・閉じる）を並べる
    ''' </summary>
    Friend Shared Sub toolStripItemsSet(ByVal toolStripName As ToolStrip, ByVal toolStripItemSearch As ToolStripButton, ByVal toolStripDropDownPrint As ToolStripDropDownButton, ByVal toolStripItemPrint As ToolStripMenuItem, ByVal toolStripItemPrintPreView As ToolStripMenuItem, ByVal toolStripItemExcel As ToolStripButton, ByVal toolStripSep As ToolStripSeparator, ByVal toolStripItemEnd As ToolStripButton)

            ' 検索
            With toolStripItemSearch
                .Text = "検索(&S)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/page_find.gif")
            End With
            toolStripName.Items.Add(toolStripItemSearch)

            ' 印刷
            toolStripItemPrint.Text = "印刷(&I)"
            toolStripItemPrintPreView.Text = "プレビュー(&V)"
            With toolStripDropDownPrint
                .Text = "印刷(&P)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_print.gif")
                .DropDownItems.Add(toolStripItemPrint)
                .DropDownItems.Add(toolStripItemPrintPreView)
            End With
            toolStripName.Items.Add(toolStripDropDownPrint)

            ' エクセル
            With toolStripItemExcel
                .Text = "エクセル(&X)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/table.gif")
            End With
            toolStripName.Items.Add(toolStripItemExcel)


            ' セパレーター
            toolStripName.Items.Add(toolStripSep)

            ' 終了（閉じる）
            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_stop.gif")
            End With
            toolStripName.Items.Add(toolStripItemEnd)

    End Sub
End Class
