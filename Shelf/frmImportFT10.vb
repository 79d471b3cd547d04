' Imports business-partner rows from a CSV file into table FT10, in one of two modes: opShiire
' writes rows with FT10010 = '1' and opTokui writes rows with FT10010 = '2'. cmdImp_Click asks for
' a file, validates it and loads its header into the column-mapping combos through FT10Disp. A tab
' switch calls csvDataDisp to preview each CSV row as already in FT10 (済) or new (未). The import
' button (toolstripUpd_Click) builds one insert statement per new code with insSQL and runs them
' all in a single exeSQL call. tkDelSet is re-run after every mode change, import and delete to
' decide whether the bulk-delete button may be used.
#Region "ｲﾝﾎﾟｰﾄ(frmImportFT10)"
Option Explicit On

Imports System.IO
Public Class frmImportFT10

    ''' <summary>
    ''' Runs once per form instance; the handler wiring in toolStripMenuSet must not run twice,
    ''' because each AddHandler call adds another handler and the button would then act once per
    ''' registration.
    ''' </summary>
    Private Sub frmImportFT10_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

            'ボタンサイズ書く位置を指定する
            toolStripMenuSet(ToolStrip)

            ' Supplier mode is the default, and import stays disabled until cmdImp_Click has
            ' loaded a file into txtCsv.
            opShiire.Checked = True
            toolStripItemUpd.Enabled = False

            Call tkDelSet()

        Catch ex As Exception
            Call errProc("frmImportFT10_Load", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The closing-day and balance combos are only read in supplier mode; insSQL writes blanks and
    ''' 0 for those fields in this mode whatever the combos hold.
    ''' </summary>
    Private Sub opTokui_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opTokui.Click
        Try

            cmbShime.Enabled = False
            cmbShiKin.Enabled = False
            Call tkDelSet()
        Catch ex As Exception
            Call errProc("frmImportFT10-opTokui_Click", ex.ToString)
        End Try
    End Sub

    Private Sub opShiire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opShiire.Click
        Try
            cmbShime.Enabled = True
            cmbShiKin.Enabled = True
            Call tkDelSet()
        Catch ex As Exception
            Call errProc("frmImportFT10-opShiire_Click", ex.ToString)
        End Try
    End Sub

    Private Sub tabPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabPage.Click
        Try
            ' A Nothing comparison on a String treats "" as Nothing, so an empty txtCsv also keeps
            ' import disabled; any other tab rebuilds the preview from scratch.
            If tabPage.SelectedIndex = 0 Then
                If txtCsv.Text <> Nothing Then
                    toolStripItemUpd.Enabled = True
                Else
                    toolStripItemUpd.Enabled = False
                End If
            Else
                toolStripItemUpd.Enabled = False
                If csvDataDisp() = False Then
                    Call errProc("frmImportFT10-tabPage_Click", "csvデータ表示に失敗しました")
                End If
            End If
        Catch ex As Exception
            Call errProc("frmImportFT10-tabPage_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Every step must succeed before txtCsv is filled: a cancelled dialog, a missing file or a
    ''' failed csvDataSet leaves the form silently unchanged. Only a structure error from
    ''' csvErrCheck (a non-Nothing result) shows a message here.
    ''' </summary>
    Private Sub cmdImp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImp.Click
        Dim pathName As String = Nothing
        Dim csvArray(-1) As String
        Dim rtnStr As String = Nothing
        Try
            pathName = GetPathName()
            If pathName <> Nothing Then
                If System.IO.File.Exists(pathName) = True Then
                    If csvDataSet(pathName, csvArray) = True Then
                        If csvErrCheck(pathName) = Nothing Then
                            rtnStr = FT10Disp(csvArray)
                            If rtnStr = Nothing Then
                                ' txtCsv is the only record of the loaded file; both the preview
                                ' and the import re-read the CSV from this path.
                                txtCsv.Text = pathName
                                Dim toolTip1 As New ToolTip()
                                toolTip1.SetToolTip(txtCsv, pathName)

                                toolStripItemUpd.Enabled = True
                            Else
                                Call errProc("frmImportFT10-cmdImp_Click", rtnStr)
                            End If
                        Else
                            MsgBox("「" & pathName & "」" & vbCrLf & _
                            "のファイル構造が不正です、" & "csvファイルを開いて確認して下さい。", MsgBoxStyle.Information, _
                            "取引先インポート処理")
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            Call errProc("frmImportFT10-cmdImp_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Wired by AddHandler in toolStripMenuSet. The user confirms the current column mapping first;
    ''' then each CSV row whose code is not yet in FT10 for this mode gets an insert statement. All
    ''' statements run at the end as one batch.
    ''' </summary>
    Private Sub toolstripUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim clickAns As String = Nothing
        Dim sqlStr As String = Nothing
        Dim csvArray(,) As String = New String(-1, -1) {}
        Dim cntI As Long = 0
        Dim insCnt As String = Nothing
        Dim cntS As Long = 0
        Dim tkStr As String = Nothing
        Dim tkName As String = Nothing
        Try
            Dim msgText As String = Nothing
            '見出し行あり
            If chkSkip.Checked = True Then
                insCnt = "【一行目を見出しとしてスキップする】"
            Else
                insCnt = "【一行目を見出しとしてスキップしない】"
            End If

            '見出し行完了

            If opShiire.Checked Then
                tkName = "仕入先"
                msgText = "下記内容で" & tkName & _
                "インポートを開始します" & vbCrLf
                msgText = msgText & vbCrLf
                msgText = msgText & "仕入先" & vbCrLf
                msgText = msgText & vbCrLf
                msgText = msgText & "仕入先コード : " & cmbTkCode.Text.ToString & vbCrLf
                ' Padding with full-width spaces to 6 characters aligns the colons: "仕入先名" has 4
                ' characters and gains 2, matching the 6-character "仕入先コード" label above it.
                msgText = msgText & "仕入先名".PadRight(6, CChar("　")) & " : " & cmbTkName.Text.ToString & vbCrLf
                msgText = msgText & "フリガナ".PadRight(6, CChar("　")) & " : " & cmbKana.Text & vbCrLf
                msgText = msgText & "締日　　".PadRight(6, CChar("　")) & " : " & cmbShime.Text & vbCrLf
                msgText = msgText & "買掛残高".PadRight(6, CChar("　")) & " : " & cmbShiKin.Text & vbCrLf
            Else
                tkName = "出庫先"
                msgText = "下記内容で" & tkName & _
                "インポートを開始します" & vbCrLf
                msgText = msgText & vbCrLf
                msgText = msgText & "出庫先" & vbCrLf
                msgText = msgText & vbCrLf
                msgText = msgText & "出庫先コード : " & cmbTkCode.Text.ToString & vbCrLf
                msgText = msgText & "出庫先名".PadRight(6, CChar("　")) & " : " & cmbTkName.Text.ToString & vbCrLf
                msgText = msgText & "フリガナ".PadRight(6, CChar("　")) & " : " & cmbKana.Text & vbCrLf
            End If

            ' MsgBox returns a MsgBoxResult, which is turned into a string here and back into a
            ' number below before being compared with vbYes.
            clickAns = CStr(MsgBox(msgText, MsgBoxStyle.YesNo Or _
                      MsgBoxStyle.Critical Or MsgBoxStyle.Question, _
                      tkName & "インポート処理"))
            If CDbl(clickAns) = vbYes Then

                Dim tkFile As String = Nothing

                If Strings.Right(FETCHCLS.GetAppPath(), 1) = "\" Then
                    tkFile = FETCHCLS.GetAppPath()
                Else
                    tkFile = FETCHCLS.GetAppPath() & "\"
                End If

                '配列読み込み成功？
                If csvDataGet(txtCsv.Text, chkSkip.Checked, csvArray) Then
                    Me.Cursor = Cursors.WaitCursor

                    For cntI = LBound(csvArray) To UBound(csvArray)
                        tkStr = Nothing

                        If opShiire.Checked Then
                            tkStr = "select * from FT10 where FT10010 = '1'"
                        Else
                            tkStr = "select * from FT10 where FT10010 = '2'"
                        End If
                        tkStr = tkStr & " and  FT10020 = '"
                        ' The CSV column comes from cmbTkCode's index as is, with no offset.
                        ' Single quotes are doubled so that a code such as O'K stays inside the
                        ' SQL literal.
                        tkStr = tkStr & Replace(csvArray(cntI, cmbTkCode.SelectedIndex), "'", "''") & "'"

                        ' The check runs against the database before any insert in the batch is
                        ' executed. Two CSV rows with the same new code therefore both produce an
                        ' insert.
                        If FETCHCLS.existCheck(tkStr) = False Then
                            sqlStr = sqlStr & insSQL(cntI, csvArray)
                            cntS = cntS + 1
                        End If
                        ShelfNeo.ToolStripStatusLabelOp.Text = "インサートSQLを作成中です…(" & cntS & "件)"
                        Application.DoEvents()
                    Next

                    ShelfNeo.ToolStripStatusLabelOp.Text = "インサートSQLを実行中です…"

                    ' One exeSQL call runs every statement joined together. Each insSQL result
                    ' ends with ";" and follows straight after the previous one.
                    If FETCHCLS.exeSQL(sqlStr, Nothing, Nothing) = False Then
                        Call errProc("frmImportFT10-menuExe_Click", tkName & "インポートに失敗しました。")
                    End If
                    barInit()

                    ShelfNeo.ToolStripStatusLabelOp.Text = Nothing
                    Me.Cursor = Cursors.Default

                    '削除可能か判定します
                    Call tkDelSet()

                    MsgBox(tkName & "データインポート完了しました。", MsgBoxStyle.Information, _
                    tkName & "インポート処理")

                End If
            End If

        Catch ex As Exception
            Call errProc("frmImportFT10_toolstripUpd_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Wired by AddHandler in toolStripMenuSet. Deletes every FT10 row of the current mode after a
    ''' Yes/No confirmation.
    ''' </summary>
    Private Sub toolstripDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim sqlStr As String = Nothing
        Dim answer As String = Nothing
        Dim tkStr As String = Nothing
        Try

            If opTokui.Checked = True Then
                tkStr = "出庫先"
            Else
                tkStr = "仕入先"
            End If

            answer = CStr(MsgBox((tkStr & "データ全件削除を実行します" & _
                                 "、よろしいですか"), _
                      (MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question), _
                          "取引先インポート"))
            '「はい」の場合
            If CDbl(answer) = vbYes Then
                If opTokui.Checked = True Then
                    sqlStr = "delete from FT10 where FT10010 = '2'"
                Else
                    ' In supplier mode the row with code '9999999999999' is kept. tkDelSet
                    ' excludes the same code, so that row alone never enables deletion.
                    sqlStr = "delete from FT10 where FT10010 = '1'"
                    sqlStr = sqlStr & " and FT10020 <> '9999999999999'"
                End If

                If FETCHCLS.exeSQL(sqlStr, Nothing, Nothing) Then
                    MsgBox(tkStr & "削除を実行しました", _
                           MsgBoxStyle.Information, _
                               "取引先インポート")
                    '削除実施日時を更新する
                    Call tkDelSet()

                Else
                    Call errProc("frmImportFS30-toolstripDel_Click", _
                                 "データ一括削除に失敗しました")
                End If
            End If
        Catch ex As Exception
            Call errProc("frmImportFS30_toolstripDel_Click", ex.ToString)
        End Try
    End Sub

    Private Sub toolstripEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Close()
        Catch ex As Exception
            Call errProc("frmImportFS30-toolstripEnd_Click", ex.ToString)
        End Try
    End Sub

    '表示処理
    Private Function csvDataDisp() As Boolean
        Dim csvArray(,) As String = New String(-1, -1) {}
        Dim clmCntI As Long = 0
        Dim dbArray As New ArrayList
        Dim idxInt As New ArrayList
        Dim tkIdx As Long = 0
        Try

            Dim lst As ListView
            lst = dataView    '見出しを追加するリストビューの指定
            lst.Columns.Clear()
            If opShiire.Checked = True Then

                ' 485 pixels for supplier mode, 5 more than its columns (90+120+120+40+80+30 =
                ' 480). Customer mode uses 365 against 90+120+120+30 = 360.
                lst.Width = 264 + 200 + 21
            Else
                lst.Width = 264 + 80 + 21
            End If
            lst.View = View.Details   '表示方法の指定
            lst.LabelEdit = False     'ラベルの編集の可否
            lst.HideSelection = False 'コントロールがフォーカスを失っても選択状態を表示するかどうか
            lst.AllowColumnReorder = True   '列の入れ替え可否
            lst.FullRowSelect = True  '行全体を選択するかどうか
            lst.GridLines = True      '明細行間にグリッド線を表示するかどうか

            '見出し追加
            If opTokui.Checked = True Then
                lst.Columns.Add("出庫先コード", _
                    90, HorizontalAlignment.Left)

                lst.Columns.Add("出庫先名", _
                    120, HorizontalAlignment.Left)
            Else
                lst.Columns.Add("仕入先コード", _
                    90, HorizontalAlignment.Left)

                lst.Columns.Add("仕入先名", _
                    120, HorizontalAlignment.Left)

            End If

            lst.Columns.Add("フリガナ", _
                120, HorizontalAlignment.Left)


            If opShiire.Checked = True Then
                lst.Columns.Add("締日", _
                    40, HorizontalAlignment.Right)
                lst.Columns.Add("買掛残高", _
                    80, HorizontalAlignment.Right)
            End If


            ' The status column is always last, so the number of sub-items added per row below
            ' must match the columns added for the mode.
            lst.Columns.Add("状", _
                30, HorizontalAlignment.Center)

            lst = Nothing

            If txtCsv.Text = Nothing Then
                MsgBox("csvデータが未選択です", _
                    MsgBoxStyle.Exclamation, _
                        "取引先インポート")
            ElseIf opShiire.Checked = True Then

                '配列読み込み成功？
                If csvDataGet(txtCsv.Text, chkSkip.Checked, csvArray) Then
                    Me.Cursor = Cursors.WaitCursor

                    Dim fetchSQL As String = _
                    "select * from FT10 where FT10010 = '1' order by FT10020"

                    ' If the fetch returns False, idxInt stays empty and every CSV row is shown as
                    ' 未.
                    If FETCHCLS.fetchFT10(fetchSQL, dbArray) Then      'そもそもデータが存在しない
                        For tkIdx = 0 To dbArray.Count - 1
                            ' idxInt holds only the codes and is parallel to dbArray, so an index
                            ' found in idxInt points at the same record in dbArray.
                            idxInt.Add(dbArray(CInt(tkIdx)).FT10020R)
                        Next
                    End If

                    Dim lstView1 As ListView
                    lstView1 = dataView
                    lstView1.Items.Clear()

                    lstView1.BeginUpdate()   'データ追加開始

                    For clmCntI = LBound(csvArray) To UBound(csvArray)
                        Dim pitem As New ListViewItem()
                        pitem.Text = csvArray(clmCntI, cmbTkCode.SelectedIndex)
                        ' ArrayList.IndexOf uses equality, so the CSV code must match the stored
                        ' FT10020R value exactly to count as already registered.
                        tkIdx = idxInt.IndexOf(csvArray(clmCntI, cmbTkCode.SelectedIndex))   'DB上の仕入先かを判定

                        If tkIdx = -1 Then           '該当件数なし
                            pitem.SubItems.Add(csvArray(clmCntI, cmbTkName.SelectedIndex))
                            If cmbKana.Text = "--" Then
                                pitem.SubItems.Add(" ")
                            Else
                                ' For the combos filled with a leading "--" entry, the CSV column
                                ' is SelectedIndex - 1. For example, SelectedIndex 3 reads CSV
                                ' column 2, and "--" means the field is not mapped.
                                pitem.SubItems.Add(csvArray(clmCntI, cmbKana.SelectedIndex - 1))
                            End If
                            If cmbShime.Text = "--" Then
                                pitem.SubItems.Add("")
                            Else
                                pitem.SubItems.Add(csvArray(clmCntI, cmbShime.SelectedIndex - 1))
                            End If
                            If cmbShiKin.Text = "--" Then
                                pitem.SubItems.Add(" ")
                            Else
                                pitem.SubItems.Add(csvArray(clmCntI, cmbShiKin.SelectedIndex - 1))
                            End If

                            pitem.SubItems.Add("未")
                            lstView1.Items.Add(pitem)
                        Else
                            ' Registered rows show the database name, kana, closing day (FT10110R)
                            ' and balance (FT10160R), so any differing CSV values for that code
                            ' are not shown.
                            pitem.SubItems.Add(dbArray(CInt(tkIdx)).FT10030R)
                            pitem.SubItems.Add(dbArray(CInt(tkIdx)).FT10040R)
                            pitem.SubItems.Add(dbArray(CInt(tkIdx)).FT10110R)
                            pitem.SubItems.Add(dbArray(CInt(tkIdx)).FT10160R)


                            pitem.SubItems.Add("済")
                            lstView1.Items.Add(pitem)
                        End If
                        Application.DoEvents()

                    Next
                    lstView1.EndUpdate()

                    Me.Cursor = Cursors.Default


                    ' From 17 data rows upward (UBound 16) the list widens by 14 pixels, to 499
                    ' here and to 379 in customer mode.
                    If UBound(csvArray) >= 16 Then
                        lstView1.Width = 264 + 200 + 35
                    Else
                        lstView1.Width = 264 + 200 + 21
                    End If

                    lstView1 = Nothing

                Else
                    MsgBox("表示仕入先データがありません", _
                      MsgBoxStyle.Information, _
                    "取引先データインポート")
                End If
            Else
                '配列読み込み成功？
                If csvDataGet(txtCsv.Text, chkSkip.Checked, csvArray) Then
                    Me.Cursor = Cursors.WaitCursor

                    Dim fetchSQL As String = _
                    "select * from FT10 where FT10010 = '2' order by FT10020"
                    If FETCHCLS.fetchFT10(fetchSQL, dbArray) Then      'そもそもデータが存在しない
                        For tkIdx = 0 To dbArray.Count - 1
                            idxInt.Add(dbArray(CInt(tkIdx)).FT10020R)
                        Next
                    End If


                    Dim lstView1 As ListView
                    lstView1 = dataView
                    lstView1.Items.Clear()

                    lstView1.BeginUpdate()   'データ追加開始

                    For clmCntI = LBound(csvArray) To UBound(csvArray)
                        Dim pitem2 As New ListViewItem()
                        pitem2.Text = csvArray(clmCntI, cmbTkCode.SelectedIndex)

                        tkIdx = idxInt.IndexOf(csvArray(clmCntI, cmbTkCode.SelectedIndex))   'DB上の出庫先かを判定
                        If tkIdx = -1 Then           '該当件数なし
                            pitem2.SubItems.Add(csvArray(clmCntI, cmbTkName.SelectedIndex))
                            If cmbKana.Text = "--" Then
                                pitem2.SubItems.Add(" ")
                            Else
                                pitem2.SubItems.Add(csvArray(clmCntI, cmbKana.SelectedIndex - 1))
                            End If

                            pitem2.SubItems.Add("未")
                            lstView1.Items.Add(pitem2)
                        Else
                            'ListViewに項目を追加
                            pitem2.SubItems.Add(dbArray(CInt(tkIdx)).FT10030R)
                            pitem2.SubItems.Add(dbArray(CInt(tkIdx)).FT10040R)

                            pitem2.SubItems.Add("済")
                            lstView1.Items.Add(pitem2)
                        End If
                        Application.DoEvents()
                    Next

                    lstView1.EndUpdate()

                    Me.Cursor = Cursors.Default


                    If UBound(csvArray) >= 16 Then
                        lstView1.Width = 264 + 80 + 35
                    Else
                        lstView1.Width = 264 + 80 + 21
                    End If

                    lstView1 = Nothing
                Else
                    MsgBox("表示出庫先データがありません", _
                           MsgBoxStyle.Information, _
                               "取引先データインポート")
                End If
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    'DB登録明細部データ作成
    Private Function FT10Disp(ByRef csvArray() As String) As String
        Dim errTk As String = Nothing
        Try
            If cmbSet(cmbTkCode, csvArray, Nothing) = False Then
                errTk = "取引先コードセットエラー"
            Else
                If cmbSet(cmbTkName, csvArray, Nothing) = False Then
                    errTk = "取引先名セットエラー"
                Else
                    ' Kana, closing day and balance get the extra "--" choice, which the rest of
                    ' the form detects by text and skips with the SelectedIndex - 1 offset. Code
                    ' and name are mandatory and get none.
                    If cmbSet(cmbKana, csvArray, "--") = False Then
                        errTk = "フリガナセットエラー"
                    Else
                        If cmbSet(cmbShime, csvArray, "--") = False Then
                            errTk = "締日セットエラー"
                        Else
                            If cmbSet(cmbShiKin, csvArray, "--") = False Then
                                errTk = "買掛残高セットエラー"
                            End If
                        End If
                    End If
                End If
            End If

            Return errTk
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one insert statement with all 16 columns for CSV row i. Fields not taken from the CSV
    ''' are filled with a single space, and FT10140/FT10150 get '000'. The last value (FT10160) is
    ''' written as an unquoted number.
    ''' </summary>
    Private Function insSQL(ByVal i As Long, ByRef csvArray(,) As String) As String
        Dim sqlStr As String

        sqlStr = "insert into FT10(FT10010,FT10020,FT10030,FT10040,FT10050,FT10060,FT10070,FT10080,"
        sqlStr = sqlStr & "FT10090,FT10100,FT10110,FT10120,FT10130,FT10140,FT10150,FT10160"
        sqlStr = sqlStr & ") values ("

        If opShiire.Checked = True Then
            sqlStr = sqlStr & "'1',"
        Else
            sqlStr = sqlStr & "'2',"
        End If

        sqlStr = sqlStr & "'" & Replace(csvArray(i, cmbTkCode.SelectedIndex), "'", "''") & "',"

        ' The name and kana pass through spaceSet before quotes are doubled.
        sqlStr = sqlStr & "'" & Replace(spaceSet(csvArray(i, cmbTkName.SelectedIndex)), "'", "''") & "',"


        If cmbKana.Text = "--" Then
            sqlStr = sqlStr & "' ',"
        Else
            sqlStr = sqlStr & "'" & Replace(spaceSet(csvArray(i, cmbKana.SelectedIndex - 1)), "'", "''") & "',"
        End If

        ' These six blanks fill FT10050 to FT10100, so the closing day written next lands in
        ' FT10110, the column the preview reads it from.
        sqlStr = sqlStr & "' ',"
        sqlStr = sqlStr & "' ',"
        sqlStr = sqlStr & "' ',"

        sqlStr = sqlStr & "' ',"
        sqlStr = sqlStr & "' ',"
        sqlStr = sqlStr & "' ',"

        If opShiire.Checked = True Then


            ' The closing day is only stored when it is mapped and numeric. A non-numeric cell
            ' becomes a blank rather than failing the batch.
            If cmbShime.Text <> "--" AndAlso IsNumeric(csvArray(i, cmbShime.SelectedIndex - 1)) Then
                sqlStr = sqlStr & "'" & csvArray(i, cmbShime.SelectedIndex - 1) & "',"
            Else
                sqlStr = sqlStr & "' ',"
            End If
        Else
            sqlStr = sqlStr & "' ',"
        End If

        sqlStr = sqlStr & "' ',"
        sqlStr = sqlStr & "' ',"

        sqlStr = sqlStr & "'000',"
        sqlStr = sqlStr & "'000',"

        ' The balance ends the VALUES list without quotes. It is 0 unless supplier mode has a
        ' mapped numeric cell, which is converted with CLng and formatted by zeroSet.
        If opShiire.Checked = True Then

            If cmbShiKin.Text <> "--" Then
                If IsNumeric(csvArray(i, cmbShiKin.SelectedIndex - 1)) Then
                    sqlStr = sqlStr & zeroSet(CLng(csvArray(i, cmbShiKin.SelectedIndex - 1)))
                Else
                    sqlStr = sqlStr & 0
                End If
            Else
                sqlStr = sqlStr & 0
            End If
        Else
            sqlStr = sqlStr & 0
        End If

        sqlStr = sqlStr & ");"

        Return sqlStr

    End Function

    ''' <summary>
    ''' Returns the chosen CSV path, or Nothing when the dialog is cancelled. cmdImp_Click treats
    ''' Nothing as "do nothing".
    ''' </summary>
    Private Function GetPathName() As String
        Dim pathName As String = Nothing
        Dim ofd As New OpenFileDialog()
        Dim tkStr As String = Nothing
        Try

            If opShiire.Checked = True Then
                tkStr = "仕入先"
            Else
                tkStr = "出庫先"
            End If

            With ofd
                ' The dialog opens in the user's documents folder. RestoreDirectory puts the
                ' process's current directory back after the dialog closes.
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                .Filter = "CSVファイル(*.CSV;*.csv)|*.CSV;*.csv"

                .Title = tkStr & "インポートファイルを選択して下さい"

                .RestoreDirectory = True

                .CheckFileExists = True
                .CheckPathExists = True
            End With

            If ofd.ShowDialog() = DialogResult.OK Then
                pathName = ofd.FileName
            End If
            Return pathName

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Enables the delete button only when FT10 has rows of the current mode and the matching FZ50
    ''' query finds nothing. Either Exit Sub leaves the button disabled.
    ''' </summary>
    Private Sub tkDelSet()
        Dim sqlStr As String = Nothing

        Try
            If opTokui.Checked = True Then
                sqlStr = "select * from FT10 where FT10010 = '2'"
            Else
                ' Supplier mode ignores the '9999999999999' row, the same row toolstripDel_Click
                ' keeps.
                sqlStr = "select * from FT10 where FT10010 = '1'" & _
                        " and FT10020 <> '9999999999999'"
            End If
            If FETCHCLS.existCheck(sqlStr) = False Then
                toolStripItemDel.Enabled = False
                Exit Sub
            Else
                sqlStr = Nothing

                If opTokui.Checked = True Then
                    ' Any FZ50 row with FZ50010 = '5' in customer mode blocks deletion. In
                    ' supplier mode, FZ50010 <= '4' is a string comparison against the character
                    ' '4'.
                    sqlStr = "select * from FZ50"
                    sqlStr = sqlStr & " where FZ50010 = '5'"
                Else
                    sqlStr = "select * from FZ50"
                    sqlStr = sqlStr & " where FZ50010 <= '4'"
                    sqlStr = sqlStr & " and FZ50070 <> '9999999999999'"
                End If
                If FETCHCLS.existCheck(sqlStr) = True Then
                    toolStripItemDel.Enabled = False
                    Exit Sub
                End If
                toolStripItemDel.Enabled = True

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '****************************
    '   ボタンサイズ書く位置を指定する
    '　コマンドボタン追加
    '****************************
    Private Sub toolStripMenuSet(ByVal toolStripName As System.Windows.Forms.ToolStrip)
        Try

            With Me.toolStripItemUpd   'Addsメソッドのみの場合は省略可能
                .Text = "インポート(&I)"   'ボタンの表示
                ' A missing icon file makes the Bitmap constructor throw. The exception is caught
                ' below, and the remaining buttons and handlers are then never set up.
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/" & "action_refresh_blue.gif")
            End With
            toolStripName.Items.Add(Me.toolStripItemUpd)        'ToolStripへの追加
            With Me.toolStripItemDel   'Addsメソッドのみの場合は省略可能
                .Text = "削除(&D)"   'ボタンの表示
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/" & "table_delete.gif")
            End With

            toolStripName.Items.Add(Me.toolStripItemDel)

            toolStripName.Items.Add(Me.toolStripSep)            'ToolStripへの追加
            With Me.toolStripItemEnd   'Addsメソッドのみの場合は省略可能
                .Text = "閉じる(&E)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/" & "action_stop.gif")
            End With
            toolStripName.Items.Add(Me.toolStripItemEnd)

            AddHandler toolStripItemUpd.Click, AddressOf toolstripUpd_Click

            AddHandler toolStripItemDel.Click, AddressOf toolstripDel_Click

            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click

        Catch ex As Exception
            Call errProc("frmImportFS30-toolStripMenuSet", ex.ToString)
        End Try
    End Sub
End Class
#End Region
