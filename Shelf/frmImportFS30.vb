' Imports product rows from a user-chosen CSV file into the FS30 table and previews the result.
' cmdImp_Click picks the file, checks its structure and fills the column-mapping combos through
' FS30Disp, which enables the import button. toolstripUpd_Click rereads the rows, builds one
' INSERT per product code not yet in FS30 via insSQL and runs them as a single batch. The second
' tab calls csvDataDisp to show each CSV row beside any stored record. syDelSet is rerun after
' loads, imports and deletes so the delete-all button matches the current table contents.
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Win32
Imports System.Environment

Public Class frmImportFS30

    ''' <summary>
    ''' Buttons are created along with the form but only appear on the form's ToolStrip, with their
    ''' Click handlers, once toolStripMenuSet runs during Load.
    ''' </summary>
    Private toolStripItemUpd As New System.Windows.Forms.ToolStripButton
    Private toolStripItemDel As New System.Windows.Forms.ToolStripButton
    Private toolStripSep As New System.Windows.Forms.ToolStripSeparator
    Private toolStripItemEnd As New System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Outside-tax is the default tax choice, and import stays disabled until a CSV has been loaded
    ''' and mapped.
    ''' </summary>
    Private Sub frmImportFS30_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            toolStripMenuSet(ToolStrip)
            opSotoZei.Checked = True
            toolStripItemUpd.Enabled = False
            syDelSet()
        Catch ex As Exception
            errProc("frmImportFS30_Load", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Going back to the first tab rechecks whether delete is allowed, and enables import only if a
    ''' file is already chosen; any other tab disables both buttons and rebuilds the preview list.
    ''' </summary>
    Private Sub tabPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabPage.Click
        Try
            Select Case tabPage.SelectedIndex
                Case 0
                    syDelSet()
                    ' In VB, comparing a String to Nothing treats Nothing as "", so an empty text
                    ' box counts as no file chosen.
                    If txtCsv.Text <> Nothing Then
                        toolStripItemUpd.Enabled = True
                    Else
                        toolStripItemUpd.Enabled = False
                    End If
                Case Else
                    toolStripItemUpd.Enabled = False
                    toolStripItemDel.Enabled = False
                    If csvDataDisp() = False Then
                        errProc("frmImportFS30-tabPage_Click", "csvデータ表示に失敗しました")
                    End If
            End Select
        Catch ex As Exception
            errProc("frmImportFS30-tabPage_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Control passes through four gates in order (file chosen, file exists, header read, structure
    ''' check), then the combos are filled; the path is stored in txtCsv only after every step
    ''' succeeds, and txtCsv is what the import and preview later read.
    ''' </summary>
    Private Sub cmdImp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImp.Click
        Dim strPathName As String = Nothing
        Dim csvArray(-1) As String
        Dim errChk As String = Nothing
        Try
            strPathName = GetPathName()
            ' A cancelled dialog returns Nothing, which equals "" here, so the handler does
            ' nothing.
            If strPathName <> Nothing Then
                If System.IO.File.Exists(strPathName) = True Then
                    If csvDataSet(strPathName, csvArray) = True Then
                        ' csvErrCheck returns Nothing when the file is acceptable; any other value
                        ' gives the structure warning and leaves the previous file and mapping
                        ' unchanged.
                        errChk = csvErrCheck(strPathName)
                        If errChk = Nothing Then
                            Dim ret As String = FS30Disp(csvArray)
                            If ret = Nothing Then
                                txtCsv.Text = strPathName
                                ' The tooltip shows the full path, which may be too long to read
                                ' in the text box.
                                Dim toolTip1 As New ToolTip()
                                toolTip1.SetToolTip(txtCsv, strPathName)
                                toolStripItemUpd.Enabled = True
                            Else
                                errProc("frmImportFS30-cmdImp_Click", ret)
                            End If
                        Else
                            MsgBox("「" & strPathName & "」" & vbNewLine & _
                            "のファイル構造が不正です、csvファイルを開いて確認して下さい。", MsgBoxStyle.Exclamation, "商品インポート処理")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            errProc("frmImportFS30-cmdImp_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills each mapping combo from the CSV column list in a fixed order and stops at the first
    ''' combo that fails, returning its label (for example a unit failure gives the unit message,
    ''' and the cost combo is never tried). It returns Nothing only when all seven succeed;
    ''' exceptions pass to cmdImp_Click.
    ''' </summary>
    Private Function FS30Disp(ByRef csvArray() As String) As String
        Dim errMsg As String = Nothing
        Try
            ' Only the code and name combos are filled without "--". The others are optional, and
            ' insSQL and csvDataDisp treat the text "--" as no column and read the others at
            ' SelectedIndex - 1.
            If cmbSet(cmbSyCode, csvArray, Nothing) = True Then
                If cmbSet(cmbBunCode, csvArray, "--") = True Then
                    If cmbSet(cmbSyName, csvArray, Nothing) = True Then
                        If cmbSet(cmbKana, csvArray, "--") = True Then
                            If cmbSet(cmbKikaku, csvArray, "--") = True Then
                                If cmbSet(cmbTani, csvArray, "--") = True Then
                                    If cmbSet(cmbGenka, csvArray, "--") = False Then
                                        errMsg = "原価セットエラー"
                                    End If
                                Else
                                    errMsg = "単位セットエラー"
                                End If
                            Else
                                errMsg = "規格セットエラー"
                            End If
                        Else
                            errMsg = "ふりがなセットエラー"
                        End If
                    Else
                        errMsg = "商品名セットエラー"
                    End If
                Else
                    errMsg = "分類セットエラー"
                End If
            Else
                errMsg = "商品コードセットエラー"
            End If
        Catch ex As Exception
            Throw
        End Try
        Return errMsg
    End Function

    ''' <summary>
    ''' Builds one INSERT for CSV row i with thirteen values in column order. Mapped text goes
    ''' through cvInpData or quote doubling, optional columns left as "--" store a single space,
    ''' FS30080 takes the mapped cost, and FS30110 takes the tax code from zeiSet. Code and name are
    ''' read directly at SelectedIndex because their combos have no "--" entry.
    ''' </summary>
    Private Function insSQL(ByVal i As Long, ByRef csvArray(,) As String) As String
        Dim insString As String = "insert into FS30(FS30010,FS30020,FS30030,FS30040,FS30050,FS30060,"
        insString = insString & "FS30070,FS30080,FS30090,FS30100,FS30110,FS30120,FS30130) values ("

        insString = insString & "'" & cvInpData(csvArray(i, cmbSyCode.SelectedIndex)) & "',"
        If cmbBunCode.Text = "--" Then
            insString = insString & "' ',"
        Else
            ' The category is trimmed and cut to its first three characters before quotes are
            ' doubled, e.g. " 12345 " becomes "123".
            insString = insString & "'" & spaceSet(Replace(Microsoft.VisualBasic.Left(Trim(csvArray(i, cmbBunCode.SelectedIndex - 1)), 3), "'", "''")) & "',"
        End If
        insString = insString & "'" & spaceSet(cvInpData(csvArray(i, cmbSyName.SelectedIndex))) & "',"
        If cmbKana.Text = "--" Then
            insString = insString & "' ',"
        Else
            insString = insString & "'" & spaceSet(cvInpData(csvArray(i, cmbKana.SelectedIndex - 1))) & "',"
        End If
        If cmbKikaku.Text = "--" Then
            insString = insString & "' ',"
        Else
            ' Spec values only get their quotes doubled here rather than going through cvInpData
            ' like the other text columns.
            insString = insString & "'" & spaceSet(Replace(csvArray(i, cmbKikaku.SelectedIndex - 1), "'", "''")) & "',"
        End If
        If cmbTani.Text = "--" Then
            insString = insString & "' ',"
        Else
            insString = insString & "'" & spaceSet(cvInpData(csvArray(i, cmbTani.SelectedIndex - 1))) & "',"
        End If

        '旧値引き率
        insString = insString & 0 & ","
        '仕入単価
        If cmbGenka.Text = "--" Then
            insString = insString & 0 & ","
        Else
            ' A non-numeric cost such as "abc" or an empty cell stores 0 instead of producing
            ' invalid SQL.
            If IsNumeric(csvArray(i, cmbGenka.SelectedIndex - 1)) = True Then
                insString = insString & SngzeroSet(csvArray(i, cmbGenka.SelectedIndex - 1)) & ","
            Else
                insString = insString & 0 & ","
            End If
        End If

        '旧原価
        insString = insString & 0 & ","
        'ブランク
        insString = insString & "' ',"
        '課税区分
        insString = insString & "'" & zeiSet() & "',"
        '処理日付
        insString = insString & "'" & "1" & "',"
        '処理時間
        insString = insString & "'" & " " & "');"

        ' Each statement ends in ";", so toolstripUpd_Click can join many of them into one string
        ' for a single exeSQL call.
        Return insString
    End Function


    '**********************************************************
    '*  処理名      :   GetPathName(cmdImp_click)　　　　　　　*
    '*  処理概要    :  商品インポートテキストファイルのPATH取得*
    '*  返り値      :  テキストファイルのフルパス(未選択時はnothing)*
    '**********************************************************
    Private Function GetPathName() As String

        '　インスタンス生成
        Dim openFd As OpenFileDialog = New OpenFileDialog()
        ' Returns the chosen full path, or Nothing when the user cancels; exceptions go to
        ' cmdImp_Click.
        Dim strPathName As String = Nothing
        Try
            With openFd
                ' Starts in the user's Documents folder; RestoreDirectory puts the process's
                ' current directory back after the dialog closes.
                .InitialDirectory = [Environment].GetFolderPath(Environment.SpecialFolder.Personal)
                .Filter = "CSVファイル(*.CSV;*.csv)|*.CSV;*.csv"
                .Title = "商品インポートファイルを選択して下さい"
                .RestoreDirectory = True
                .CheckFileExists = True
                .CheckPathExists = True
            End With

            If openFd.ShowDialog() = DialogResult.OK Then

                strPathName = openFd.FileName
            End If

        Catch ex As Exception
            Throw

        End Try
        Return strPathName
    End Function

    '*********************************************************
    '*  処理名      :   zeiSet()                             *
    '**********************************************************
    Private Function zeiSet() As String
        ' Maps the tax radio buttons to the code stored in FS30110: 1, 2 or 3 for the first three
        ' options, and 4 when none of them is checked. zeiName checks the same buttons in the same
        ' order, so the two must be changed together.
        Dim zei As String = Nothing
        Try
            If opSotoZei.Checked = True Then
                zei = "1"
            ElseIf opUchiZei.Checked = True Then
                zei = "2"
            ElseIf opKeigenZei.Checked = True Then
                zei = "3"
            Else
                zei = "4"
            End If
            Return zei
        Catch ex As Exception
            Throw
        End Try
    End Function

    '*********************************************************
    '*  処理名      :   zeiName()                            *
    '**********************************************************
    Private Function zeiName() As String
        ' Gives the label shown in the import confirmation for the same choice zeiSet will store.
        Dim zei As String = Nothing
        Try
            If opSotoZei.Checked = True Then
                zei = "外税"
            ElseIf opUchiZei.Checked = True Then
                zei = "内税"
            ElseIf opKeigenZei.Checked = True Then
                zei = "軽減"
            Else
                zei = "非課税"
            End If
            Return zei
        Catch ex As Exception
            Throw
        End Try
    End Function

    '*********************************************************
    '*  処理名      :   toolStripUpd_Click                   *
    '*  処理概要    :   ツールストリップクリック時処理
    '*  引数        :   sender   クリックされたオブジェクト  *
    '*              :   e        イベントパラメータ          *
    '**********************************************************
    Private Sub toolstripUpd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs the import after a confirmation that lists the header-skip setting, each column
        ' mapping and the tax class. Each CSV row is checked against FS30 by product code, and
        ' only new codes are added to the batch. Rows whose code already exists are skipped, not
        ' updated.
        Dim scsvArray(,) As String = New String(-1, -1) {}
        Dim i As Long = 0
        Dim n As Long = 0
        Dim insSqlAll As String = Nothing
        Dim yesno As String = Nothing
        Dim strSQL As String = Nothing

        Dim imsg0 As String = Nothing
        Try
            ' The skip setting is shown because csvDataGet uses the same checkbox to decide
            ' whether the first row is data.
            If chkSkip.Checked = True Then
                imsg0 = "【一行目を見出しとしてスキップする】"
            Else
                imsg0 = "【一行目を見出しとしてスキップしない】"
            End If

            yesno = MsgBox("下記内容でインポートを開始します" & vbNewLine & vbNewLine & _
                imsg0 & vbNewLine & vbNewLine & _
                "商品コード : " & cmbSyCode.Text & vbNewLine & _
                "分類コード : " & cmbBunCode.Text & vbNewLine & _
                "商品名　　 : " & cmbSyName.Text & vbNewLine & _
                "フリガナ　 : " & cmbKana.Text & vbNewLine & _
                "規格　　　 : " & cmbKikaku.Text & vbNewLine & _
                "単位　　　 : " & cmbTani.Text & vbNewLine & _
                "仕入原価　 : " & cmbGenka.Text & vbNewLine & _
                "課税　　　 : " & zeiName(), MsgBoxStyle.YesNo + MsgBoxStyle.Information, "商品インポート処理")

            If yesno = vbYes Then

                Dim dbdatadir As String = Nothing

                If Microsoft.VisualBasic.Right(FETCHCLS.GetAppPath(), 1) = "\" Then
                    dbdatadir = FETCHCLS.GetAppPath()
                Else
                    dbdatadir = FETCHCLS.GetAppPath() & "\"
                End If

                ' The rows are reread from the file now, so edits made to the CSV after mapping
                ' are picked up, but the column indexes still come from the combos.
                If csvDataGet(txtCsv.Text, chkSkip.Checked, scsvArray) = True Then
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    For i = scsvArray.GetLowerBound(0) To scsvArray.GetUpperBound(0)
                        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                        strSQL = Nothing
                        ' Single quotes in the code are doubled so the lookup string stays valid.
                        ' The lookup only sees rows already in FS30, not statements queued earlier
                        ' in this loop.
                        strSQL = strSQL & "select * from FS30 where FS30010 = '"
                        strSQL = strSQL & Replace(scsvArray(i, cmbSyCode.SelectedIndex), "'", "''") & "'"
                        If FETCHCLS.existCheck(strSQL) = False Then

                            ' n counts only the queued inserts, so the status label shows new
                            ' products, not rows read.
                            insSqlAll = insSqlAll & insSQL(i, scsvArray)
                            n = n + 1
                        End If
                        ShelfNeo.ToolStripStatusLabelOp.Text = "インサートSQLを作成中です…(" & n & "件)"
                        ' DoEvents lets the status label and cursor repaint during a long loop;
                        ' the loop itself does not stop on clicks.
                        Application.DoEvents()
                    Next i

                    ShelfNeo.ToolStripStatusLabelOp.Text = "インサートSQLを実行中です…"
                    ' All inserts go to exeSQL as one string, so nothing is written until every
                    ' row has been checked.
                    If FETCHCLS.exeSQL(insSqlAll, Nothing, Nothing) = False Then
                        errProc("frmImportFS30-menuExe_Click", "商品インポートに失敗しました。")
                    End If
                    barInit()
                    ShelfNeo.ToolStripStatusLabelOp.Text = Nothing
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    ' Re-evaluates delete availability now that FS30 may contain rows.
                    syDelSet()
                    MsgBox("商品データインポート完了しました。", MsgBoxStyle.Information, "商品インポート処理")
                End If
            End If
        Catch ex As Exception
            errProc("frmImportFS30_toolstripUpd_Click", ex.ToString)
        End Try
    End Sub
    '*********************************************************
    '*  処理名      :   toolstripDel_Click                   *
    '*  処理概要    :   ツールストリップクリック時処理
    '*  引数        :   sender   クリックされたオブジェクト  *
    '*              :   e        イベントパラメータ          *
    '**********************************************************
    Private Sub toolstripDel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Deletes every FS30 row after a Yes/No confirmation, with no filter and no import file
        ' needed.
        Dim msg As String = Nothing
        Dim yesno As String = Nothing
        Try
            yesno = MsgBox("商品データ全件削除を実行します、よろしいですか", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "商品インポート")
            If yesno = vbYes Then
                msg = "delete from FS30"
                If FETCHCLS.exeSQL(msg, Nothing, Nothing) = True Then
                    MsgBox("商品削除を実行しました", MsgBoxStyle.Information, "商品インポート")
                    ' After a successful delete FS30 is empty, so syDelSet disables the delete
                    ' button again.
                    syDelSet()
                Else
                    errProc("frmImportFS30-toolstripDel_Click", "データ一括削除に失敗しました")
                End If
            End If
        Catch ex As Exception
            errProc("frmImportFS30_toolstripDel_Click", ex.ToString)
        End Try
    End Sub

    '*********************************************************
    '*  処理名      :   toolstripEnd_Click                   *
    '*  処理概要    :   ツールストリップクリック時処理
    '*  引数        :   sender   クリックされたオブジェクト  *
    '*              :   e        イベントパラメータ          *
    '**********************************************************
    Private Sub toolstripEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Closing goes through the form's normal Close path.
        Try
            Me.Close()
        Catch ex As Exception
            errProc("frmImportFS30-toolstripEnd_Click", ex.ToString)
        End Try
    End Sub

    '*********************************************************
    '*  処理名      :   csvDataDisp                          *
    '*  処理概要    :   DBデータ表示処理
    '**********************************************************
    Private Function csvDataDisp() As Boolean
        ' Rebuilds the preview ListView with one row per CSV record. Codes not in FS30 show the
        ' CSV values with status "未"; codes already stored show the database values with status
        ' "済". Exceptions go to tabPage_Click, which logs them.
        Dim scsvArray(,) As String = New String(-1, -1) {}
        Dim n As Long = 0

        Dim strSQL As String = Nothing

        Dim tmpArray As New ArrayList()
        Dim llSycodeArray As New ArrayList()
        Dim llCnt As Long = 0
        Dim llCnt1 As Long = 0

        Try
            With dataView
                .Columns.Clear()
                .Width = 585
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True
                .Columns.Add("商品コード", 70, HorizontalAlignment.Left)
                .Columns.Add("分類", 40, HorizontalAlignment.Right)
                .Columns.Add("商品名", 120, HorizontalAlignment.Left)
                .Columns.Add("フリガナ", 120, HorizontalAlignment.Left)
                .Columns.Add("規格", 100, HorizontalAlignment.Left)
                .Columns.Add("単位", 40, HorizontalAlignment.Left)
                .Columns.Add("原価", 60, HorizontalAlignment.Right)
                .Columns.Add("状", 30, HorizontalAlignment.Center)
            End With
            'DBデータすでに存在している商品情報を配列に格納
            If txtCsv.Text = Nothing Then
                ' Returning True after this message keeps the caller from also reporting a display
                ' failure.
                MsgBox("csvデータが未選択です", MsgBoxStyle.Exclamation, "商品インポート")
                Return True
            End If

            ' The existing rows are loaded once, ordered by code, so each CSV row needs no
            ' separate query.
            strSQL = "select * from FS30 order by FS30010"
            If FETCHCLS.fetchFS30(strSQL, tmpArray) = True Then

                For llCnt1 = 0 To tmpArray.Count - 1
                    ' llSycodeArray holds only the codes in the same order as tmpArray, so an
                    ' index found in it also selects the full record in tmpArray.
                    llSycodeArray.Add(tmpArray(llCnt1).FS30010R)
                Next
            End If

            If csvDataGet(txtCsv.Text, chkSkip.Checked, scsvArray) = True Then
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                With dataView
                    .Items.Clear()
                    .BeginUpdate()
                    ' IndexOf does an exact, case-sensitive string match, so a code with extra
                    ' spaces or different case counts as new. Stored cost is shown with two
                    ' decimals, e.g. 12.5 as "12.50", while CSV cost is shown as read. The preview
                    ' shows the full CSV category, although insSQL stores only its first three
                    ' characters.
                    For llCnt = scsvArray.GetLowerBound(0) To scsvArray.GetUpperBound(0)
                        Dim lvItem As New ListViewItem()
                        'csvの商品コード
                        lvItem.Text = scsvArray(llCnt, cmbSyCode.SelectedIndex)
                        'csvの商品コードがNemで定義された商品コードに存在するか?
                        n = llSycodeArray.IndexOf(scsvArray(llCnt, cmbSyCode.SelectedIndex))
                        'csvの商品コードが既存に存在しない時（-1）はcsvデータを、それ以外の時は既存データを表示する。
                        '分類コード
                        If n = -1 Then
                            If cmbBunCode.Text = "--" Then
                                lvItem.SubItems.Add(" ")
                            Else
                                ' Optional combos are offset by one, so selecting item 3 shows CSV
                                ' column 2.
                                lvItem.SubItems.Add(scsvArray(llCnt, cmbBunCode.SelectedIndex - 1))
                            End If
                            '商品名
                            lvItem.SubItems.Add(scsvArray(llCnt, cmbSyName.SelectedIndex))
                            'フリガナ
                            If cmbKana.Text = "--" Then
                                lvItem.SubItems.Add(" ")
                            Else
                                lvItem.SubItems.Add(scsvArray(llCnt, cmbKana.SelectedIndex - 1))
                            End If
                            '規格
                            If cmbKikaku.Text = "--" Then
                                lvItem.SubItems.Add(" ")
                            Else
                                lvItem.SubItems.Add(scsvArray(llCnt, cmbKikaku.SelectedIndex - 1))
                            End If
                            '単位
                            If cmbTani.Text = "--" Then
                                lvItem.SubItems.Add(" ")
                            Else
                                lvItem.SubItems.Add(scsvArray(llCnt, cmbTani.SelectedIndex - 1))
                            End If
                            '原価
                            If cmbGenka.Text = "--" Then
                                lvItem.SubItems.Add(" ")
                            Else
                                lvItem.SubItems.Add(scsvArray(llCnt, cmbGenka.SelectedIndex - 1))
                            End If
                            '状態
                            lvItem.SubItems.Add("未")
                            '構築したデータをアイテムに追加
                            .Items.Add(lvItem)
                        Else
                            '分類コード
                            lvItem.SubItems.Add(tmpArray(n).FS30020R)
                            '商品名
                            lvItem.SubItems.Add(tmpArray(n).FS30030R)
                            'フリガナ
                            lvItem.SubItems.Add(tmpArray(n).FS30040R)
                            '規格
                            lvItem.SubItems.Add(tmpArray(n).FS30050R)
                            '単位
                            lvItem.SubItems.Add(tmpArray(n).FS30060R)
                            '原価
                            lvItem.SubItems.Add(Format(CSng(tmpArray(n).FS30080R), "#####0.00"))
                            '状態
                            lvItem.SubItems.Add("済")
                            '構築したデータをアイテムに追加
                            .Items.Add(lvItem)
                        End If
                        ' Keeps the form responsive while many rows are added inside
                        ' BeginUpdate/EndUpdate.
                        Application.DoEvents()
                    Next
                    .EndUpdate()
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    ' The list is widened when the array's upper row bound is 20 or more, i.e. 21
                    ' or more rows if indexing starts at zero.
                    If UBound(scsvArray, 1) >= 20 Then
                        .Width = 599
                    Else
                        .Width = 585
                    End If
                End With
            Else
                MsgBox("表示商品データがありません", MsgBoxStyle.Information, "商品データインポート")
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Delete-all is enabled only when FS30 has rows and both FZ50 and FZ60 are empty. Each check
    ''' that fails disables the button and stops, so FZ50 and FZ60 are not queried when FS30 is
    ''' empty.
    ''' </summary>
    Private Sub syDelSet()
        Dim strSQL As String = Nothing
        Try
            strSQL = "select * from FS30"
            If FETCHCLS.existCheck(strSQL) = False Then
                toolStripItemDel.Enabled = False
                Exit Sub
            Else
                toolStripItemDel.Enabled = True
            End If
            strSQL = Nothing
            strSQL = "select * from FZ50"
            ' Any row in FZ50 or FZ60 blocks deletion even though FS30 has data.
            If FETCHCLS.existCheck(strSQL) = True Then
                toolStripItemDel.Enabled = False
                Exit Sub
            End If
            strSQL = Nothing
            strSQL = "select * from FZ60"
            If FETCHCLS.existCheck(strSQL) = True Then
                toolStripItemDel.Enabled = False
                Exit Sub
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Adds import, delete, a separator and close to the given ToolStrip, then wires their Click
    ''' handlers. It is meant to run once, since a second call would add the buttons and handlers
    ''' again.
    ''' </summary>
    Private Sub toolStripMenuSet(ByVal toolStripName As System.Windows.Forms.ToolStrip)
        Try
            With toolStripItemUpd
                .Text = "インポート(&I)"
                ' Icons are loaded from files under the application path, and a missing file
                ' raises an exception. The catch below then logs it and skips the remaining
                ' buttons and all handler wiring.
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_refresh_blue.gif")
            End With
            toolStripName.Items.Add(toolStripItemUpd)

            With toolStripItemDel
                .Text = "削除(&D)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/table_delete.gif")
            End With
            toolStripName.Items.Add(toolStripItemDel)
            toolStripName.Items.Add(toolStripSep)

            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_stop.gif")
            End With
            toolStripName.Items.Add(toolStripItemEnd)

            ' Handlers are attached here, not with Handles, because the buttons are fields created
            ' in code and not declared WithEvents.
            AddHandler toolStripItemUpd.Click, AddressOf toolstripUpd_Click
            AddHandler toolStripItemDel.Click, AddressOf toolstripDel_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click

        Catch ex As Exception
            errProc("frmImportFS30-toolStripMenuSet", ex.ToString)
        End Try
    End Sub


End Class
