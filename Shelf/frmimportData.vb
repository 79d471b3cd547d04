''' <summary>
''' Imports stock slips from a user-chosen CSV file into table FZ50, as receipts (入庫) or shipments
''' (出庫) depending on opNyu. cmdImp_Click reads the header and fills the column-mapping combo boxes,
''' and only then enables cmdOk. Each mapping combo's SelectedIndex is used directly as a CSV column
''' index; the two combos that also offer a "--" choice use their index minus one. The preview tab
''' (csvDataDisp) and the import (cmdOk_Click) both reload the file, normalise the date column with
''' csvDataCv, order rows with csvSort, and look products up in FS30. The import then groups rows
''' into numbered slips of at most ten detail lines each.
''' </summary>
Public Class frmimportData

    ''' <summary>
    ''' Sets the initial form state. The OK button stays disabled because cmdOk_Click depends on
    ''' combo selections that only exist after a file has been read by cmdImp_Click.
    ''' </summary>
    Private Sub frmimportData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '画面スタイルの指定
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            '初期データセット処理
            Me.cmdOk.Enabled = False
            ' These defaults mean a header line is skipped and a receipt import is done unless the
            ' user changes them.
            Me.chkSkip.Checked = True
            Me.opNyu.Checked = True
            '画面メッセージラベルのクリア
            Me.lbMsg.Text = Nothing
        Catch ex As Exception
            errProc("frmimportData_Load", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user choose a CSV file, validates its structure and fills the mapping combos from
    ''' its header fields. Only when every step succeeds is the path shown in txtCsv and the OK
    ''' button enabled, so a failed load leaves the previous state in place.
    ''' </summary>
    Private Sub cmdImp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImp.Click
        '変数
        Dim pathNa As String = Nothing '選択されたファイルパス格納
        ' Starts as an empty one-dimensional array that csvDataSet fills with the header fields of
        ' the chosen file.
        Dim csvArray(-1) As String '一件データ -1を入れなければエラーになる!!
        Dim strErrMsg As String = Nothing
        Try
            pathNa = GetPathName() '選択されたファイルパスの取得
            ' GetPathName returns Nothing when the dialog is cancelled, so a cancel falls through
            ' silently without a message.
            If pathNa <> Nothing AndAlso System.IO.File.Exists(pathNa) = True Then
                If csvDataSet(pathNa, csvArray) = True Then 'ファイルオープン(行目はヘッダの為スキップする)
                    ' csvErrCheck returns Nothing when the file passes, and a non-Nothing value
                    ' otherwise, which triggers the structure warning below.
                    If csvErrCheck(pathNa) = Nothing Then 'データ抜けエラーチェック
                        '取得したcsvデータを画面表示用配列にセット
                        strErrMsg = denDataDisp(csvArray)
                        If strErrMsg = Nothing Then
                            txtCsv.Text = pathNa
                            Dim tol As New ToolTip()
                            tol.SetToolTip(txtCsv, pathNa)
                            ' txtCsv.Text doubles as the stored file path that csvDataDisp and
                            ' cmdOk_Click read the CSV from again.
                            Me.cmdOk.Enabled = True '成功してからenableにする!
                        Else
                            errProc("frmImportFS30-cmdImp_Click", strErrMsg)
                        End If
                    Else
                        MsgBox("「" & pathNa & "」" & vbCrLf & "のファイル構造が不正です、csvファイルを開いて確認して下さい。", MsgBoxStyle.Information, "伝票データインポート処理")
                    End If
                End If
            End If
        Catch ex As Exception
            errProc("frmimportData-cmdImp_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the preview each time the tab control is clicked while page index 1 is selected.
    ''' Exceptions rethrown from csvDataDisp end up in this handler's Catch.
    ''' </summary>
    Private Sub selPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles selPage.Click
        Try
            ' Page index 1 is the preview page; clicks on any other page do nothing.
            If Me.selPage.SelectedIndex = 1 Then
                If csvDataDisp() = False Then
                    errProc("frmImportData-selPage_Click", "csvデータ表示に失敗しました")
                End If
            End If
        Catch ex As Exception
            errProc("frmImportData-selPage_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the preview list: one ListView row per CSV row in date order, showing the date,
    ''' trading-partner code, product code, product name from FS30, quantity and remark. It returns
    ''' True even when no file is selected or the file holds no data, because those cases are
    ''' reported by a message box. Failures are rethrown.
    ''' </summary>
    Private Function csvDataDisp() As Boolean
        '変数
        Dim csvArray(-1, -1) As String
        Dim indexArray(-1) As Long
        Dim i As Long = 0
        Dim x As Long = 0
        Dim sqlstr As String = Nothing
        Dim FS30arrayList1 As New ArrayList
        Dim FS30ArrayList2 As New ArrayList
        Dim intIndex As Long = Nothing
        Dim strDenshu As String = Nothing
        Dim strNyuSyu As String = Nothing
        Dim strTkCode As String = Nothing
        Try
            ' strNyuSyu is not read later in this function; only the label text depends on
            ' strDenshu.
            If Me.opNyu.Checked = True Then
                strDenshu = "入庫"
                strNyuSyu = "1"
            Else
                strDenshu = "出庫"
                strNyuSyu = "2"
            End If
            With dataView
                .Columns.Clear()
                .Width = 515
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True
                .Columns.Add("伝票日付", 80, HorizontalAlignment.Right)
                .Columns.Add("取引先C", 80, HorizontalAlignment.Left)
                .Columns.Add("商品コード", 80, HorizontalAlignment.Left)
                .Columns.Add("商品名", 120, HorizontalAlignment.Left)
                .Columns.Add("数量", 50, HorizontalAlignment.Right)
                .Columns.Add("備考", 100, HorizontalAlignment.Left)
            End With
            ' An empty txtCsv means cmdImp_Click has not finished successfully yet.
            If txtCsv.Text = Nothing Then
                MsgBox("csvデータが未選択です", vbExclamation, "伝票インポート")
            Else
                Me.lbMsg.Text = strDenshu & ";" & "【商品名が「***」のデータはインポートできません。】"

                ' Reloads the file into a two-dimensional array of rows by columns. The chkSkip
                ' value decides whether the first line is treated as a header.
                If csvDataGet(txtCsv.Text, chkSkip.Checked, csvArray) = True Then 'csvデータ取得
                    Cursor.Current = Cursors.WaitCursor
                    sqlstr = "select * from FS30 order by FS30010"
                    ' FS30ArrayList2 holds just the product codes, in the same order as the full
                    ' FS30 records in FS30arrayList1. An IndexOf on the codes list therefore gives
                    ' the position of the matching full record.
                    If FETCHCLS.fetchFS30(sqlstr, FS30arrayList1) = True Then
                        For i = 0 To FS30arrayList1.Count - 1
                            FS30ArrayList2.Add(FS30arrayList1(i).FS30010R)
                        Next
                    End If

                    ' The dates must be normalised before sorting, so that equal dates compare
                    ' equal and the zero-padded YYYY/MM/DD strings line up. csvSort returns a
                    ' permutation of row indexes in indexArray, and the rows themselves are not
                    ' moved.
                    If csvDataCv(csvArray) = True Then '日付型に変換(スラッシュ区切り)
                        If csvSort(csvArray, indexArray) = True Then 'csvデータソート実行
                            With Me.dataView
                                .Items.Clear()
                                .BeginUpdate() '表示書き換え抑止
                                Dim lvwItem As ListViewItem
                                ' Each row is read through indexArray(i), so rows appear in date
                                ' order while csvArray keeps its file order.
                                For i = LBound(csvArray) To UBound(csvArray)
                                    lvwItem = New ListViewItem
                                    lvwItem.Text = csvArray(indexArray(i), cmbDenDate.SelectedIndex)
                                    ' A "--" choice means no column is mapped, so a blank cell is
                                    ' shown. Otherwise the column is SelectedIndex minus one,
                                    ' skipping the "--" entry.
                                    If cmbTkCode.Text = "--" Then
                                        lvwItem.SubItems.Add(" ")
                                    Else
                                        lvwItem.SubItems.Add(csvArray(indexArray(i), cmbTkCode.SelectedIndex - 1))
                                    End If
                                    lvwItem.SubItems.Add(csvArray(indexArray(i), cmbSyCode.SelectedIndex))
                                    ' A code missing from FS30 shows "***" as its name;
                                    ' cmdOk_Click skips exactly those rows, as the label text
                                    ' warns.
                                    intIndex = FS30ArrayList2.IndexOf(csvArray(indexArray(i), cmbSyCode.SelectedIndex))
                                    If intIndex <> -1 Then
                                        lvwItem.SubItems.Add(FS30arrayList1(intIndex).FS30030R)
                                    Else
                                        lvwItem.SubItems.Add("***")
                                    End If
                                    lvwItem.SubItems.Add(csvArray(indexArray(i), cmbSu.SelectedIndex))
                                    If cmbBikoh.Text = "--" Then
                                        lvwItem.SubItems.Add(" ")
                                    Else
                                        lvwItem.SubItems.Add(csvArray(indexArray(i), cmbBikoh.SelectedIndex - 1)) 'すでにデータはソートされている
                                    End If
                                    .Items.Add(lvwItem)
                                Next
                                .EndUpdate() '表示書き換え抑止解除
                                ' With 21 or more rows (upper bound 20 or greater) the list is
                                ' widened from 515 to 529 pixels.
                                If UBound(csvArray) >= 20 Then
                                    .Width = 529
                                Else
                                    .Width = 515
                                End If
                            End With
                            Cursor.Current = Cursors.Default
                        Else
                            errProc("inportData-csvDataDisp", "日付変換に失敗しました。")
                        End If
                    Else
                        errProc("inportData-csvDataDisp", "データソートに失敗しました。") '日付変換失敗
                    End If
                Else
                    MsgBox("表示csvデータがありません", MsgBoxStyle.Information, "伝票データインポート")
                End If
            End If

            ' Only an exception prevents the True result, and it is rethrown to the caller.
            csvDataDisp = True
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        '変数
        Dim strAns As String = Nothing
        Dim csvArray(-1, -1) As String 'csvデータ
        Dim sqlStr As String = Nothing
        Dim FS30ArrayList1 As New ArrayList
        Dim FS30ArrayList2 As New ArrayList
        Dim i As Long = 0
        Dim x As Long = 0
        Dim intIndexKEY As Long = 0 'インデックス格納用
        Dim denShu As String = Nothing
        Dim sortArray(-1) As Long 'ソート実行後のインデックス格納
        Dim strSweigh As String = Nothing 'ラベル表示用
        Dim lngDenNo As Long = Nothing 'ナンバー採番用
        Dim strDenpyoDate As String = Nothing 'ナンバー採番用
        Dim lngCnt As Long = 0
        Dim strErrMsg As String = Nothing
        Dim tKey As Long = Nothing
        Dim intSaveGyoCnt As Integer = 0
        Dim strSaveTkCode As String = Nothing
        Dim strSaveBikoh As String = Nothing
        Dim intSaveBikohCnt As Integer = 0
        Try
            ' This text only builds the confirmation message; the skip flag itself is read again
            ' from chkSkip by csvDataGet.
            If Me.chkSkip.Checked = True Then
                strSweigh = "【一行目を見出しとしてスキップする】"
            Else
                strSweigh = "【一行目を見出しとしてスキップしない】"
            End If
            If Me.opNyu.Checked = True Then
                denShu = "入庫"
            Else
                denShu = "出庫"
            End If
            strAns = MsgBox("下記内容で【" & denShu & "】データインポートを開始します、宜しいですか" & vbCrLf & vbCrLf + strSweigh + vbCrLf + vbCrLf & _
                            "伝票日付    : " & Me.cmbDenDate.Text & vbCrLf & "商品コード : " & _
                            Me.cmbSyCode.Text & vbCrLf & "数量　　　 : " & Me.cmbSu.Text & vbCrLf & _
                            "備考　　　 : " & Me.cmbBikoh.Text, MsgBoxStyle.YesNo + MsgBoxStyle.Information, denShu & "伝票インポート処理")
            If strAns = vbYes Then
                ' The file is read again instead of reusing the preview, so the current skip flag
                ' and combo selections apply even if the preview was never opened.
                If csvDataGet(txtCsv.Text, chkSkip.Checked, csvArray) = True Then
                    If csvDataCv(csvArray) = True Then
                        ' errDataCheck runs on the already normalised dates and stops at the first
                        ' failing row. A failure shows its message and leaves the sub before
                        ' anything is written.
                        strErrMsg = errDataCheck(csvArray)
                        If strErrMsg = Nothing Then
                            sqlStr = "select * from FS30 order by FS30010"
                            ' As in csvDataDisp, the codes list and the full FS30 list share
                            ' indexes, so intIndexKEY later selects the FS30 record passed to
                            ' insSQL.
                            If FETCHCLS.fetchFS30(sqlStr, FS30ArrayList1) = True Then
                                For i = 0 To FS30ArrayList1.Count - 1
                                    FS30ArrayList2.Add(FS30ArrayList1(i).FS30010R)
                                Next
                            End If
                            ' Grouping into slips relies on equal dates being adjacent, which is
                            ' why the rows are visited through the sorted index permutation.
                            If csvSort(csvArray, sortArray) = True Then
                                Cursor.Current = Cursors.WaitCursor
                                ' With "--" the index 0 is only a placeholder: insSQL writes a
                                ' blank when cmbTkCode shows "--" and never reads strSaveTkCode.
                                If cmbTkCode.Text = "--" Then
                                    intSaveGyoCnt = 0
                                Else
                                    intSaveGyoCnt = Me.cmbTkCode.SelectedIndex - 1
                                End If
                                ' The same placeholder rule applies to the remark, which insSQL
                                ' also ignores when cmbBikoh shows "--".
                                If cmbBikoh.Text = "--" Then
                                    intSaveBikohCnt = 0
                                Else
                                    intSaveBikohCnt = Me.cmbBikoh.SelectedIndex - 1
                                End If
                                Cursor.Current = Cursors.WaitCursor
                                For i = LBound(csvArray) To UBound(csvArray)
                                    ' A row whose product code is not in FS30 gives -1. The row is
                                    ' then skipped entirely: it starts no slip, uses no line
                                    ' number and is not counted.
                                    intIndexKEY = FS30ArrayList2.IndexOf(csvArray(sortArray(i), cmbSyCode.SelectedIndex))
                                    If intIndexKEY <> -1 Then
                                        ' strDenpyoDate is Nothing only until the first matching
                                        ' row, which takes the first slip number. tKey records
                                        ' that row so the closing row later uses its date.
                                        If strDenpyoDate = Nothing Then
                                            lngDenNo = getDenNo() '新伝票番号取得
                                            strDenpyoDate = csvArray(sortArray(i), cmbDenDate.SelectedIndex)
                                            strSaveTkCode = csvArray(sortArray(i), intSaveGyoCnt)
                                            strSaveBikoh = csvArray(sortArray(i), intSaveBikohCnt)
                                            tKey = sortArray(i)
                                        Else
                                            ' A date change closes the current slip with a line-99
                                            ' row, built from the slip's first row (tKey), its
                                            ' line count and its saved partner code and remark. A
                                            ' fresh number is then taken and the counter is reset.
                                            If strDenpyoDate <> csvArray(sortArray(i), cmbDenDate.SelectedIndex) Then
                                                sqlStr = insSQL(tKey, lngCnt, csvArray, lngDenNo, FS30ArrayList1, intIndexKEY, True, strSaveBikoh, strSaveTkCode)   'FS30ArrayList1をセット
                                                If FETCHCLS.exeSQL(sqlStr, Nothing, Nothing) = True Then
                                                    lngDenNo = getDenNo()
                                                    strDenpyoDate = csvArray(sortArray(i), cmbDenDate.SelectedIndex)
                                                    strSaveTkCode = csvArray(sortArray(i), intSaveGyoCnt)
                                                    strSaveBikoh = csvArray(sortArray(i), intSaveBikohCnt)
                                                    tKey = sortArray(i)
                                                    lngCnt = 0
                                                Else
                                                    errProc("importData-cmdOk_Click", "伝票インポートに失敗しました。")
                                                End If
                                            Else
                                                ' lngCnt holds the number of detail lines already
                                                ' written for this slip. Reaching 10 closes it
                                                ' before the current row, so no slip has more than
                                                ' ten detail lines.
                                                If lngCnt >= 10 Then '１伝票は最大10行とする
                                                    sqlStr = insSQL(tKey, lngCnt, csvArray, lngDenNo, FS30ArrayList1, intIndexKEY, True, strSaveBikoh, strSaveTkCode)
                                                    If FETCHCLS.exeSQL(sqlStr, Nothing, Nothing) = True Then
                                                        lngDenNo = getDenNo()
                                                        strDenpyoDate = csvArray(sortArray(i), cmbDenDate.SelectedIndex)
                                                        strSaveTkCode = csvArray(sortArray(i), intSaveGyoCnt)
                                                        strSaveBikoh = csvArray(sortArray(i), intSaveBikohCnt)
                                                        tKey = sortArray(i)
                                                        lngCnt = 0
                                                    Else
                                                        errProc("importData-cmdOk_Click", "伝票インポートに失敗しました。")
                                                    End If
                                                End If
                                            End If
                                        End If
                                        lngCnt = lngCnt + 1
                                        ' Each detail row takes its date, product, quantity and
                                        ' remark from the current row. The partner code, however,
                                        ' is the one saved from the slip's first row, so every
                                        ' line of a slip shares it.
                                        sqlStr = insSQL(sortArray(i), lngCnt, csvArray, lngDenNo, FS30ArrayList1, intIndexKEY, False, Nothing, strSaveTkCode)
                                        If FETCHCLS.exeSQL(sqlStr, Nothing, Nothing) = True Then
                                            x = x + 1 'インポートカウンタ
                                        Else
                                            errProc("importData-cmdOk_Click", "伝票インポートに失敗しました。")
                                        End If

                                    End If
                                    ' The status label shows the running count, and DoEvents lets
                                    ' it repaint during the loop. The wait cursor is set again
                                    ' after each DoEvents call.
                                    ShelfNeo.ToolStripStatusLabelInfo.Text = "伝票データを" & x & "件インポートしました。"
                                    Application.DoEvents()
                                    Cursor.Current = Cursors.WaitCursor
                                Next
                                ' Builds the closing row for the last open slip. intIndexKEY holds
                                ' whatever the last row produced, but insSQL does not read
                                ' indexKey when FinSw is True.
                                sqlStr = insSQL(tKey, lngCnt, csvArray, lngDenNo, FS30ArrayList1, intIndexKEY, True, strSaveBikoh, strSaveTkCode)
                                ' If no row matched a product, strDenpyoDate is still Nothing, and
                                ' OrElse skips the execution so no empty slip is closed.
                                If strDenpyoDate = Nothing OrElse FETCHCLS.exeSQL(sqlStr, Nothing, Nothing) = True Then
                                    Cursor.Current = Cursors.Default
                                    ShelfNeo.ToolStripStatusLabelInfo.Text = Nothing
                                Else
                                    errProc("importData-cmdOk_Click", "伝票インポートに失敗しました。")
                                End If
                            Else
                                errProc("importData-cmdOk_Click", "伝票ソート処理に失敗しました。")
                            End If
                        Else
                            MsgBox(strErrMsg, MsgBoxStyle.Exclamation, "伝票インポート処理")
                            ' Leaving here prevents the completion message below after a
                            ' validation failure.
                            Exit Sub
                        End If
                    Else
                        errProc("importData-cmdOk_Click", "日付編集に失敗しました。")
                    End If
                    MsgBox("伝票インポート正常終了しました。", MsgBoxStyle.Information, "伝票インポート処理")
                End If
            End If
        Catch ex As Exception
            errProc("frmimportData-cmdOk_Click", ex.ToString)
        End Try
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Try


            ' Opens the slip-deletion form modally; control returns here when it closes.
            frmDenDel.ShowDialog()

        Catch ex As Exception
            errProc("frmimportData-cmdDel_Click", ex.ToString)
        End Try
    End Sub

    Private Sub cmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnd.Click
        Try
            ' Disposing the form both closes it and releases its controls.
            Me.Dispose()
        Catch ex As Exception
            errProc("frmimportData-cmdEnd_Click", ex.ToString)
        End Try
    End Sub

    'cmbへのデータセット
    Private Function denDataDisp(ByRef csvArray() As String) As String
        ' Fills the five mapping combos from the CSV header fields through cmbSet, checking them
        ' in a fixed order. It returns the message for the first combo that fails, or Nothing when
        ' all succeed. The partner-code and remark combos get the extra "--" choice, which is why
        ' callers subtract one from their SelectedIndex.
        Try
            denDataDisp = Nothing
            If cmbSet(Me.cmbDenDate, csvArray, Nothing) = False Then '伝票ヘッダ及びcsvデータロード
                denDataDisp = "伝票日付セットエラー"
                Exit Function
            End If
            If cmbSet(Me.cmbTkCode, csvArray, "--") = False Then
                denDataDisp = "取引先コードセットエラー"
                Exit Function
            End If
            If cmbSet(Me.cmbSyCode, csvArray, Nothing) = False Then
                denDataDisp = "商品コードセットエラー"
                Exit Function
            End If
            If cmbSet(Me.cmbSu, csvArray, Nothing) = False Then
                denDataDisp = "数量セットエラー"
                Exit Function
            End If
            If cmbSet(Me.cmbBikoh, csvArray, "--") = False Then
                denDataDisp = "備考セットエラー"
                Exit Function
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Shows a CSV-only open dialog that starts in the application folder. It returns the chosen
    ''' full path, or Nothing if the user cancels.
    ''' </summary>
    Private Function GetPathName() As String
        Dim PathNa As String = Nothing
        Dim fle As New OpenFileDialog
        Try
            With fle
                ' RestoreDirectory puts the process's current directory back after the dialog
                ' closes, so browsing here does not change it for later relative paths.
                .InitialDirectory = FETCHCLS.GetAppPath()
                .Filter = "CSVファイル(*.CSV;*.csv)|*.CSV;*.csv"
                .Title = "伝票データインポートファイルを選択して下さい"
                .RestoreDirectory = True
                .CheckFileExists = True
                .CheckPathExists = True
            End With
            If fle.ShowDialog = Windows.Forms.DialogResult.OK Then
                PathNa = fle.FileName
            End If
            GetPathName = PathNa
        Catch ex As Exception
            Throw
        End Try
    End Function

    '日付項目編集
    Private Function csvDataCv(ByRef csvArray(,) As String) As Boolean
        ' Rewrites the date column in place to zero-padded YYYY/MM/DD through cvDate. Cells that
        ' IsDate rejects are left unchanged for errDataCheck to report. Any exception, for example
        ' from a date with fewer than three parts, turns into a False result.
        Dim i As Long = 0
        Dim strCheckKey As String = Nothing
        Try
            csvDataCv = True
            With Me
                For i = LBound(csvArray) To UBound(csvArray)
                    ' The date column is re-read from cmbDenDate on every row, so the combo must
                    ' not change between this call and the sort or insert that follows.
                    If IsDate(csvArray(i, .cmbDenDate.SelectedIndex)) = True Then
                        csvArray(i, .cmbDenDate.SelectedIndex) = cvDate(csvArray(i, .cmbDenDate.SelectedIndex))
                    End If
                Next
            End With
        Catch ex As Exception
            csvDataCv = False
        End Try
    End Function

    ''' <summary>
    ''' Normalises a date string by turning dashes into the sMark separator, splitting on it and
    ''' left-padding one-digit month and day parts. For example, "YYYY-M-D" becomes "YYYY/0M/0D"
    ''' when sMark is "/". A string with fewer than three parts raises an index error, which is
    ''' rethrown.
    ''' </summary>
    Private Function cvDate(ByVal strDate As String) As String
        Dim strResult As String = Nothing
        Dim strAryTmp() As String
        Try
            ' The dash replacement lets hyphenated and slash-separated dates go through the same
            ' split, provided sMark is the slash noted beside the split.
            strDate = Replace(strDate, "-", "/")
            strAryTmp = Split(strDate, Global.Shelf.COMMONMDL.sMark) '/で区切る
            ' Only one-character parts are padded; the year part is copied unchanged.
            If Len(strAryTmp(1)) = 1 Then
                strAryTmp(1) = "0" & strAryTmp(1)
            End If
            If Len(strAryTmp(2)) = 1 Then
                strAryTmp(2) = "0" & strAryTmp(2)
            End If
            strResult = strAryTmp(0) & COMMONMDL.sMark 'YYYY/
            strResult = strResult & strAryTmp(1) & COMMONMDL.sMark
            strResult = strResult & strAryTmp(2)
            cvDate = strResult
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates every row before any insert. It returns the first error message found, or Nothing
    ''' when all rows pass.
    ''' </summary>
    Private Function errDataCheck(ByRef csvArray(,) As String) As String
        Dim i As Long = 0
        Try
            errDataCheck = Nothing
            For i = LBound(csvArray) To UBound(csvArray)
                ' This runs after csvDataCv, so a valid date is already in the ten-character
                ' YYYY/MM/DD form. Anything shorter than 8 characters is rejected.
                If Len(csvArray(i, Me.cmbDenDate.SelectedIndex)) < 8 Then
                    errDataCheck = "伝票日付桁数が不正です。"
                    Exit Function
                End If
                If IsDate(csvArray(i, Me.cmbDenDate.SelectedIndex)) = False Then
                    errDataCheck = "伝票日付が不正です。"
                    Exit Function
                End If
                ' The first four characters must be numeric, which rejects era-style dates even
                ' when IsDate accepts them.
                If IsNumeric(Microsoft.VisualBasic.Left(csvArray(i, Me.cmbDenDate.SelectedIndex), 4)) = False Then
                    errDataCheck = "年度が不正です（西暦限定）。"
                    Exit Function
                End If
                If IsNumeric(csvArray(i, Me.cmbSu.SelectedIndex)) = False Then
                    errDataCheck = "数量の値が不正です。"
                    Exit Function
                End If
            Next
            errDataCheck = errDataCheck
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Takes the next slip number by incrementing the counter in FD00 row '1' and reading it back
    ''' in the same batch. Receipts use FD00020 and shipments use FD00040, so the two sequences
    ''' advance separately. Each call consumes one number.
    ''' </summary>
    Private Function getDenNo() As Long
        Dim strSql As String = Nothing
        Try
            If opNyu.Checked = True Then
                ' The update comes before the select in the same batch, so the value returned is
                ' the incremented one.
                strSql = "update FD00 set FD00020 = FD00020 + 1"
                strSql = strSql & " where FD00010 = '1';"
                strSql = strSql & "select FD00020 as denNo from FD00 where FD00010 = '1'"
            Else
                strSql = "update FD00 set FD00040 = FD00040 + 1"
                strSql = strSql & " where FD00010 = '1';"
                strSql = strSql & "select FD00040 as denNo from FD00 where FD00010 = '1'"
            End If
            ' updDenNo runs the two-statement batch and returns the selected denNo value.
            getDenNo = FETCHCLS.updDenNo(strSql)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one batch of INSERT statements into FZ50TEMP, one per CSV row whose product lookup
    ''' succeeds. Slip number and line are fixed at 0 and each row's own partner code is used,
    ''' unlike insSQL. Product details come from the first record of the fetched list.
    ''' </summary>
    Private Function insTEMP(ByRef csvArray(,) As String) As String
        '変数
        Dim FS30arrayList1 As New ArrayList
        Dim strSql As String = Nothing
        Dim strStk As String = Nothing
        Dim i As Long = 0
        Try
            insTEMP = Nothing
            '商品CDよりm_FS30の情報をセット
            If opNyu.Checked = True Then
                strStk = "1"
            Else
                strStk = "2"
            End If
            ' Rows are taken in file order; no sorting or slip grouping happens here.
            For i = LBound(csvArray) To UBound(csvArray)
                strSql = Nothing
                strSql = "select * from FS30 where FS30010 = '" & csvArray(i, cmbSyCode.SelectedIndex) & "'"
                ' The product code from the CSV is concatenated straight into the query text.
                If FETCHCLS.fetchFS30(strSql, FS30arrayList1) = True Then
                    insTEMP = insTEMP & "insert into FZ50TEMP(FZ50010T,FZ50020T,FZ50030T,FZ50040T,FZ50050T,"
                    insTEMP = insTEMP & "FZ50060T,FZ50070T,FZ50080T,FZ50090T,FZ50100T,FZ50110T,FZ50120T,"
                    insTEMP = insTEMP & "FZ50130T,FZ50140T,FZ50150T,FZ50160T,FZ50170T,FZ50180T,FZ50190T,"
                    insTEMP = insTEMP & "FZ50200T,FZ50210T,FZ50220T,FZ50230T,FZ50240T,FZ50250T,FZ50260T,"
                    insTEMP = insTEMP & "FZ50270T)"
                    insTEMP = insTEMP & " values("

                    insTEMP = insTEMP & "'5'," 'FZ50010 ファイル区分
                    insTEMP = insTEMP & "'" & strStk & "'," 'FZ50020 amShKb 入出区分 1:入庫 2:出庫
                    insTEMP = insTEMP & "'" & cvDate(csvArray(i, cmbDenDate.SelectedIndex)) & "'," 'FZ50030 dtDenDt1 伝票日付1  ※スラッシュ区切り
                    insTEMP = insTEMP & "'" & cvDate(csvArray(i, cmbDenDate.SelectedIndex)) & "'," 'FZ50040 dtDenDt2 伝票日付2
                    insTEMP = insTEMP & 0 & "," 'FZ50050 inNumber 伝票番号
                    insTEMP = insTEMP & 0 & "," 'FZ50060 inGyo 行
                    If cmbTkCode.Text = "--" Then 'cbTkCode 取引先コード
                        insTEMP = insTEMP & "' ',"
                    Else
                        insTEMP = insTEMP & "'" & spaceSet(csvArray(i, cmbTkCode.SelectedIndex - 1)) & "',"
                    End If
                    insTEMP = insTEMP & "'000'," 'FZ50080 inSoKoCd 倉庫コード
                    insTEMP = insTEMP & "'000'," 'FZ50090 inBuCd 部門コード
                    insTEMP = insTEMP & "'000'," 'FZ50100 inTanCd 担当者コード
                    ' Values are bound only by position in the column list, so any added or
                    ' removed column needs a value at the same ordinal.
                    insTEMP = insTEMP & "'" & FS30arrayList1(0).FS30100R & "'," 'SyType 商品種別　※暫定処理（明細12より）
                    insTEMP = insTEMP & "'" & csvArray(i, cmbSyCode.SelectedIndex) & "'," 'SyCode 商品コード
                    insTEMP = insTEMP & "'" & FS30arrayList1(0).FS30020R & "'," 'FZ50120 空白パターン
                    insTEMP = insTEMP & "'" & Replace(spaceSet(FS30arrayList1(0).FS30030R), "'", "''") & "'," 'FZ50130 商品名漢字
                    insTEMP = insTEMP & "'" & Replace(spaceSet(FS30arrayList1(0).FS30050R), "'", "''") & "'," 'FZ50150 単位
                    insTEMP = insTEMP & "'" & Replace(spaceSet(FS30arrayList1(0).FS30060R), "'", "''") & "'," 'FZ50160 総重量含む表示
                    insTEMP = insTEMP & "'" & " " & "'," 'FZ50170 軽減税率CD
                    insTEMP = insTEMP & SngzeroSet(csvArray(i, cmbSu.SelectedIndex)) & "," 'FZ50180 数量
                    insTEMP = insTEMP & 0 & "," 'FZ50190 単価    ※不要項目
                    insTEMP = insTEMP & 0 & "," 'FZ50200 金額    ※不要項目
                    insTEMP = insTEMP & 0 & "," 'FZ50210 単価１  ※不要項目
                    insTEMP = insTEMP & 0 & "," 'FZ50220 単価２  ※不要項目
                    If cmbBikoh.Text = "--" Then 'FZ50230 備考１
                        insTEMP = insTEMP & "' ',"
                    Else
                        insTEMP = insTEMP & "'" & Replace(spaceSet(csvArray(i, cmbBikoh.SelectedIndex - 1)), "'", "''") & "',"
                    End If
                    insTEMP = insTEMP & "'  '," 'FZ50240 備考２
                    insTEMP = insTEMP & "' '," 'FZ50250 空白パターン
                    insTEMP = insTEMP & "'0'," 'FZ50260 削除区分
                    insTEMP = insTEMP & "'" & Date.Today & "');" 'FZ50270 更新日付
                End If
            Next
            insTEMP = insTEMP
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function insSQL(ByVal i As Long, ByVal intGyoCnt As Integer, ByRef csvArray(,) As String, ByVal lngDenNo As Long, ByRef FS30ArrayList As ArrayList, ByVal indexKey As Long, Optional ByVal FinSw As Boolean = False, Optional ByVal strSaveBikoh As String = Nothing, Optional ByVal strSaveTkCode As String = Nothing) As String
        '変数
        Dim strSql As String = Nothing
        Dim FS30arrayList1 As New ArrayList
        Dim strNyuShu As String = Nothing
        Try
            If opNyu.Checked = True Then
                strNyuShu = "1"
            Else
                strNyuShu = "2"
            End If

            ' Detail-row branch: the date passes through cvDate again, which leaves already
            ' normalised dates unchanged.
            If FinSw = False Then 'データ加算処理
                strSql = "insert into FZ50(FZ50010,FZ50020,FZ50030,FZ50040,FZ50050,"
                strSql = strSql & "FZ50060,FZ50070,FZ50080,FZ50090,FZ50100,FZ50110,FZ50120,"
                strSql = strSql & "FZ50130,FZ50140,FZ50150,FZ50160,FZ50170,FZ50180,FZ50190,"
                strSql = strSql & "FZ50200,FZ50210,FZ50220,FZ50230,FZ50240,FZ50250,FZ50260,"
                strSql = strSql & "FZ50270)"
                strSql = strSql & " values("

                strSql = strSql & "'5'," 'FZ50010 ファイル区分
                strSql = strSql & "'" & strNyuShu & "'," 'FZ50020 amShKb 入出区分 1:入庫 2:出庫
                strSql = strSql & "'" & cvDate(csvArray(i, cmbDenDate.SelectedIndex)) & "'," 'FZ50030 dtDenDt1 伝票日付1  ※スラッシュ区切り
                strSql = strSql & "'" & cvDate(csvArray(i, cmbDenDate.SelectedIndex)) & "'," 'FZ50040 dtDenDt2 伝票日付2
                strSql = strSql & lngDenNo & "," 'FZ50050 inNumber 伝票番号
                strSql = strSql & intGyoCnt & "," 'FZ50060 inGyo 行
                If cmbTkCode.Text = "--" Then 'cbTkCode 取引先コード
                    strSql = strSql & "' ',"
                Else
                    strSql = strSql & "'" & spaceSet(strSaveTkCode) & "',"
                End If
                strSql = strSql & "'000'," 'FZ50080 inSoKoCd 倉庫コード
                strSql = strSql & "'000'," 'FZ50090 inBuCd 部門コード
                strSql = strSql & "'000'," 'FZ50100 inTanCd 担当者コード
                ' indexKey must be a valid position in FS30ArrayList. The caller only calls this
                ' branch after IndexOf returned something other than -1.
                strSql = strSql & "'" & FS30ArrayList(indexKey).FS30100R & "'," 'SyType 商品種別　※暫定処理（明細12より）
                strSql = strSql & "'" & cvInpData(csvArray(i, cmbSyCode.SelectedIndex)) & "'," 'SyCode 商品コード
                strSql = strSql & "'" & FS30ArrayList(indexKey).FS30020R & "'," 'FZ50120 空白パターン
                strSql = strSql & "'" & Replace(spaceSet(FS30ArrayList(indexKey).FS30030R), "'", "''") & "'," 'FZ50130 商品名漢字 -- スペース編集処理追加 09/12/09
                strSql = strSql & "'" & Replace(spaceSet(FS30ArrayList(indexKey).FS30050R), "'", "''") & "'," 'FZ50150 単位
                strSql = strSql & "'" & Replace(spaceSet(FS30ArrayList(indexKey).FS30060R), "'", "''") & "'," 'FZ50160 総重量含む表示
                strSql = strSql & "'" & " " & "'," 'FZ50170 軽減税率CD ※
                strSql = strSql & SngzeroSet(csvArray(i, cmbSu.SelectedIndex)) & "," 'FZ50180 数量
                strSql = strSql & 0 & "," 'FZ50190 単価    ※不要項目
                strSql = strSql & 0 & "," 'FZ50200 金額    ※不要項目
                strSql = strSql & 0 & "," 'FZ50210 単価１  ※不要項目
                strSql = strSql & 0 & "," 'FZ50220 単価２  ※不要項目
                If cmbBikoh.Text = "--" Then 'FZ50230 備考１
                    strSql = strSql & "' ',"
                Else
                    strSql = strSql & "'" & Replace(spaceSet(cvInpData(csvArray(i, cmbBikoh.SelectedIndex - 1))), "'", "''") & "'," 'cvInpに注意
                End If
                strSql = strSql & "'  '," 'FZ50240 備考２
                strSql = strSql & "' '," 'FZ50250 空白パターン
                strSql = strSql & "'0'," 'FZ50260 削除区分
                strSql = strSql & "'" & Date.Today & "');" 'FZ50270 更新日付
            Else

                ' Closing-row branch: product fields, quantity and prices are blank or zero, and
                ' indexKey is not used.
                strSql = "insert into FZ50(FZ50010,FZ50020,FZ50030,FZ50040,FZ50050,"
                strSql = strSql & "FZ50060,FZ50070,FZ50080,FZ50090,FZ50100,FZ50110,FZ50120,"
                strSql = strSql & "FZ50130,FZ50140,FZ50150,FZ50160,FZ50170,FZ50180,FZ50190,"
                strSql = strSql & "FZ50200,FZ50210,FZ50220,FZ50230,FZ50240,FZ50250,FZ50260,"
                strSql = strSql & "FZ50270)"
                strSql = strSql & " values("

                strSql = strSql & "'5'," 'FZ50010 ファイル区分
                strSql = strSql & "'" & strNyuShu & "'," 'FZ50020 amShKb 入出区分 1:入庫 2:出庫
                ' The date is inserted as stored, without cvDate; csvDataCv has already normalised
                ' it by the time cmdOk_Click calls this.
                strSql = strSql & "'" & csvArray(i, cmbDenDate.SelectedIndex) & "'," 'FZ50030 dtDenDt1 伝票日付1  ※スラッシュ区切り
                strSql = strSql & "'" & csvArray(i, cmbDenDate.SelectedIndex) & "'," 'FZ50040 dtDenDt2 伝票日付2
                strSql = strSql & lngDenNo & "," 'FZ50050 inNumber 伝票番号
                strSql = strSql & 99 & "," 'FZ50060 inGyo 行
                If cmbTkCode.Text = "--" Then 'cbTkCode 取引先コード
                    strSql = strSql & "' ',"
                Else
                    strSql = strSql & "'" & spaceSet(strSaveTkCode) & "',"
                End If
                strSql = strSql & "'000'," 'FZ50080 inSoKoCd 倉庫コード
                strSql = strSql & "'000'," 'FZ50090 inBuCd 部門コード
                strSql = strSql & "'000'," 'FZ50100 inTanCd 担当者コード
                ' By position these three blanks fill FZ50110 to FZ50130, so the saved remark that
                ' follows lands in FZ50140.
                strSql = strSql & "' ',"
                strSql = strSql & "' ',"
                strSql = strSql & "' ',"
                If cmbBikoh.Text = "--" Then
                    strSql = strSql & "' ',"
                Else
                    strSql = strSql & "'" & Replace(spaceSet(cvInpData(strSaveBikoh)), "'", "''") & "'," 'cvInpに注意
                End If
                strSql = strSql & "' ',"
                strSql = strSql & "' ',"
                strSql = strSql & "' ',"
                strSql = strSql & 0 & ","
                strSql = strSql & 0 & ","
                strSql = strSql & 0 & ","
                strSql = strSql & 0 & ","
                strSql = strSql & 0 & ","
                strSql = strSql & "' ',"
                strSql = strSql & "'  ',"
                strSql = strSql & "' ',"
                strSql = strSql & "'0'," 'FZ50260 削除区分
                strSql = strSql & "'" & Date.Today & "');" 'FZ50270 更新日付
            End If
            insSQL = strSql
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns in indexArray the row indexes of csvArray ordered by ascending date column, without
    ''' moving any rows. The Boolean comes from comSortAsc.
    ''' </summary>
    Private Function csvSort(ByRef csvArray(,) As String, ByRef indexArray() As Long) As Boolean
        Dim i As Integer
        Dim sortArray(-1) As String
        Try
            ' The key array is sized to the row count of csvArray, so position i holds row i's
            ' date and comSortAsc can return row positions.
            ReDim sortArray(UBound(csvArray))
            For i = LBound(csvArray) To UBound(csvArray)
                sortArray(i) = csvArray(i, Me.cmbDenDate.SelectedIndex)
            Next
            ' comSortAsc receives the date strings and fills indexArray, which both csvDataDisp
            ' and cmdOk_Click then use to visit rows in date order.
            csvSort = comSortAsc(sortArray, indexArray)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
