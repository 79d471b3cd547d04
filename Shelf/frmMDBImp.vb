''' <summary>
''' Drives the import of an older zk.mdb into a chosen folder. btnSelect_Click and btnPut_Click fill
''' the source path and the target folder, and each then calls btnSet, which enables btnOk only when
''' both are filled and the target is not the source's own folder. btnOk_Click copies the file,
''' writes the shelf_sys.ini entries, then runs initTbCheck, reMakeMDB and initDataSet in that
''' order. The strExeName field, set by GetMDBName from whether Shelf.Net.exe sits beside the chosen
''' file, is shared state that steers initTbCheck and the FZ50 updates in reMakeMDB. The remaining
''' private functions only build DDL and insert text that reMakeMDB joins into one
''' semicolon-separated batch.
''' </summary>
Public Class frmMDBImp
    ''' <summary>
    ''' Holds "Net" when Shelf.Net.exe was found beside the selected zk.mdb and "xls" otherwise.
    ''' While it is still Nothing, the xls-only branch of initTbCheck is skipped and reMakeMDB takes
    ''' the Net form of the FZ50 update.
    ''' </summary>
    Private strExeName As String = Nothing

    ''' <summary>
    ''' Disposes the form whenever it closes; an exception is handed to errProc and the close is not
    ''' cancelled.
    ''' </summary>
    Private Sub frmMDBImp_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Me.Dispose()
        Catch ex As Exception
            Call errProc("frmMDBImp-FormClosing", ex.ToString)
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Fixes the border so the window cannot be resized, shows the prompt to pick zk.mdb, and
    ''' starts with btnOk disabled; only btnSet turns it on.
    ''' </summary>
    Private Sub frmMDBImp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle

            '初期設定
            Me.gpBox.Text = "インポートデータベース;zk.mdbを選択してください"

            Me.btnOk.Enabled = False

        Catch ex As Exception
            Call errProc("frmMDBImp-Load", ex.ToString)
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Lets the user pick the source file through GetMDBName; a cancelled dialog or a wrongly named
    ''' file returns Nothing, so txtPath and btnOk stay as they were.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim strRetName As String = Nothing

        Try
            strRetName = GetMDBName()
            ' Comparing a String with Nothing in Visual Basic treats Nothing as an empty string,
            ' so an empty result is rejected as well.
            If strRetName <> Nothing Then
                Me.txtPath.Text = Nothing
                Me.txtPath.Text = strRetName
                ' Re-evaluated after each path change, since btnSet needs both txtPath and txtSend
                ' to decide whether btnOk may be enabled.
                Call btnSet()
            End If
        Catch ex As Exception
            Call errProc("frmMDBImp_btnSelect_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the folder the copy will be written to, starting from GetAppPath(); the chosen folder
    ''' becomes txtSend, which btnOk_Click later also saves as the PATH entry in shelf_sys.ini.
    ''' </summary>
    Private Sub btnPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPut.Click
        Dim fbdTarget As New FolderBrowserDialog

        Try
            With fbdTarget
                .Description = "インポート先フォルダを選択してください"
                .RootFolder = System.Environment.SpecialFolder.Desktop
                'デフォルトフォルダ設定
                .SelectedPath = GetAppPath()
                'ユーザーによる新しいフォルダーの作成を許可
                .ShowNewFolderButton = True
            End With
            If fbdTarget.ShowDialog() = DialogResult.OK Then
                Me.txtSend.Text = Nothing
                Me.txtSend.Text = fbdTarget.SelectedPath
                ' Same re-check as after choosing the source; picking the source's own folder here
                ' is rejected by btnSet.
                Call btnSet()
            End If
        Catch ex As Exception
            Call errProc("frmMDBImp_btnPut_Click", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the import after a Yes: builds the target file name, refuses an existing target, asks
    ''' LOCKUPD about the source, copies the file, writes three shelf_sys.ini entries and then
    ''' converts the copy. Answering No returns without changes.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim rtn As String = Nothing
        Dim strFromMDBName As String = Nothing
        Dim strToMDBName As String = Nothing
        Dim strDefSQL As String = Nothing

        Try
            rtn = MsgBox("データベースインポートを開始します", _
                         MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                         "データベースインポート")
            If rtn = vbYes Then
                Cursor.Current = Cursors.WaitCursor
                strFromMDBName = Me.txtPath.Text
                strToMDBName = Me.txtSend.Text
                ' Appends the fixed file name so both forms of folder text work: "D:\New" becomes
                ' "D:\New\zk.mdb" and a root such as "D:\" becomes "D:\zk.mdb".
                If Microsoft.VisualBasic.Right(strToMDBName, 1) = "\" Then
                    strToMDBName = strToMDBName & "zk.mdb"
                Else
                    strToMDBName = strToMDBName & "\zk.mdb"
                End If

                '取込先ファイルの存在チェック
                If Dir(strToMDBName, FileAttribute.Normal) <> Nothing Then
                    ' Dir returns the file name when the target zk.mdb already exists, so this
                    ' branch stops before anything is copied or written.
                    MsgBox("インポート先にデータベースが既に存在します", _
                           MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                           "データベースインポート")
                    Exit Sub
                End If

                ' Copying only happens when LOCKUPD returns True for the source path; a False
                ' result shows the message saying this database has already been imported.
                If LOCKUPD(strFromMDBName) Then

                    ' With overwrite set to False, a target that appeared after the Dir check
                    ' makes File.Copy throw, and the outer Catch passes that to errProc.
                    System.IO.File.Copy(strFromMDBName, strToMDBName, False)


                    ' The trimmed target folder and the Confirm and Save switches are written
                    ' before initTbCheck, reMakeMDB and initDataSet run; those three calls take no
                    ' file path of their own.
                    Call IniFileWrite("Shelf", "PATH", Trim(Me.txtSend.Text), GetAppPath() & "\shelf_sys.ini")

                    '確認メッセージの設定
                    Call IniFileWrite("Shelf", "Confirm", "On", GetAppPath() & "\shelf_sys.ini")
                    '保存メッセージの設定
                    Call IniFileWrite("Shelf", "Save", "On", GetAppPath() & "\shelf_sys.ini")

                    '取引先テーブルの構造チェック
                    Call initTbCheck()
                    '新しいmdbの作成
                    Call reMakeMDB()
                    '必要データをセット
                    If initDataSet() Then
                        'メニューの制御(新規データベースを使用可能にする)
                        Dim i As Integer

                        ' After initDataSet succeeds, the first eight entries of ShelfNeo's
                        ' MenuStrip (indexes 0 to 7) are enabled and index 8 is disabled.
                        For i = 0 To 7
                            ShelfNeo.MenuStrip.Items(i).Enabled = True
                        Next i

                        ShelfNeo.MenuStrip.Items(8).Enabled = False

                        MsgBox("インポートが完了しました", _
                               MsgBoxStyle.OkOnly + MsgBoxStyle.Information, _
                               "データベースインポート")
                        Cursor.Current = Cursors.Default
                        ' The form is disposed only on full success; the failure paths leave it
                        ' open.
                        Me.Dispose()

                    Else
                        ' By this point the file has been copied, the ini entries written and
                        ' reMakeMDB has run, so only the report goes out here.
                        Call errProc("frmMDBImp-btnOk_Click", "基本設定データ取込に失敗しました")
                        Exit Sub
                    End If


                Else
                    MsgBox("このデータベースはインポート済みです", _
                           MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
                           "データベースインポート")
                End If

            Else
                Exit Sub
            End If

        Catch ex As Exception
            Call errProc("frmMDBImp-btnOk_Click", ex.ToString)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Closes without importing by disposing the form.
    ''' </summary>
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Try
            Me.Dispose()
        Catch ex As Exception
            Call errProc("frmMDBImp-btnEnd_Click", ex.ToString)
            Exit Sub
        End Try
    End Sub



    '*******************************
    '機能：インポートするデータベース名称の取得
    '戻値：データベース名称
    '引数：なし
    '備考：
    '*******************************
    Private Function GetMDBName() As String
        ' Shows an open dialog filtered to .mdb files, starting in the user's Documents folder,
        ' and accepts only a file whose last path segment equals "zk.mdb"; on success it also sets
        ' strExeName. Returns Nothing when the dialog is cancelled or the name differs.
        Dim strName As String = Nothing
        Dim ofdAns As New OpenFileDialog

        Dim arrPath As String()
        Dim i As Integer
        Dim strFPath As String

        Try
            With ofdAns
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                .Filter = "MDBファイル(*.MDB;*.mdb)|*.MDB;*.mdb"
                .Title = "インポートを行う「zk.mdb」を選択して下さい"
                .RestoreDirectory = True
                .CheckFileExists = True
                .CheckPathExists = True
            End With
            If ofdAns.ShowDialog() = DialogResult.OK Then
                ' Example: "D:\Old\zk.mdb" splits into "D:", "Old" and "zk.mdb", and UBound gives
                ' the index of the file name.
                arrPath = Split(ofdAns.FileName, IO.Path.DirectorySeparatorChar)
                If arrPath(UBound(arrPath)) = "zk.mdb" Then
                    strName = ofdAns.FileName

                    strFPath = Nothing

                    ' Rebuilds the folder from every segment but the last, each followed by a
                    ' backslash, so the example yields "D:\Old\Shelf.Net.exe".
                    For i = 0 To UBound(arrPath) - 1
                        strFPath = strFPath & arrPath(i) & "\"
                    Next i
                    strFPath = strFPath & "Shelf.Net.exe"

                    ' The presence of Shelf.Net.exe beside the file decides the source kind:
                    ' absent gives "xls", present gives "Net".
                    If Dir(strFPath, FileAttribute.Normal) = Nothing Then
                        strExeName = "xls"
                    Else
                        strExeName = "Net"
                    End If
                Else    'mdbじゃないの選んでたら
                    ' strName stays Nothing here, so the caller leaves txtPath unchanged and
                    ' strExeName keeps any earlier value.
                    MsgBox("MDBファイル名に誤りがあります", _
                           MsgBoxStyle.Information + MsgBoxStyle.OkOnly, _
                           "データベースインポート")
                End If
            End If
            Return strName
        Catch ex As Exception
            Throw
        End Try

    End Function


    '*******************************
    '機能：インポート元の取引先テーブルのチェック
    '戻値：なし
    '引数：なし
    '備考：
    '*******************************
    Private Sub initTbCheck()
        ' Acts only for the "xls" source kind and makes FT10 match the layout from ft10SQL, whose
        ' 16 columns are the number tbItems is compared with. A failed create is reported through
        ' errProc, but the Sub returns no status, so btnOk_Click goes on either way.
        Dim intItems As Integer
        Dim lngCnt As Long
        Dim strSQL As String
        Dim rtn As String
        Try

            If strExeName = "xls" Then
                If tbExist("FT10") Then
                    intItems = tbItems()
                    ' Any count other than 16 leads to a rebuild; an existing table with 16 is
                    ' left untouched.
                    If intItems <> 16 Then
                        strSQL = "select * from FT10"
                        lngCnt = tbCnt(strSQL)

                        '0件なら作り直し
                        If lngCnt = 0 Then
                            ' An empty table is dropped and recreated without asking, since no
                            ' rows are lost.
                            strSQL = Nothing
                            strSQL = "drop table FT10"
                            ' If the drop fails, the create is not attempted and nothing is
                            ' reported here.
                            If exeSQL(strSQL, Nothing, Nothing) Then
                                If exeSQL(ft10SQL(), Nothing, Nothing) Then

                                Else
                                    Call errProc("frmMDBImp-initTbCechk", "取引先テーブル作成に失敗しました")
                                    Exit Sub
                                End If
                            End If
                        Else
                            ' A table with rows is rebuilt only when the user answers Yes;
                            ' answering No leaves FT10 with its current columns and rows.
                            rtn = MsgBox("Shelf.xls版の取引先を一旦削除して宜しいですか", _
                                         MsgBoxStyle.Information + MsgBoxStyle.YesNo, _
                                         "データベースインポート")
                            If rtn = vbYes Then
                                strSQL = Nothing
                                strSQL = "drop table FT10"
                                If exeSQL(strSQL, Nothing, Nothing) Then
                                    If exeSQL(ft10SQL(), Nothing, Nothing) Then

                                    Else
                                        Call errProc("frmMDBImp-initTbCheck", "取引先テーブル作成に失敗しました")
                                        Exit Sub
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' A missing FT10 is created with the full layout.
                    If exeSQL(ft10SQL(), Nothing, Nothing) Then

                    Else
                        Call errProc("frmMDBImp-initTbCheck", "取引先テーブル作成に失敗しました")
                        Exit Sub
                    End If
                End If

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    '*******************************
    '機能：インポート元の伝票Noチェック
    '戻値：なし
    '引数：なし
    '備考：
    '*******************************
    Private Sub reMakeMDB()
        ' Rewrites the copied database in one batch. The current FC00, FD00, FS48 and FS480 rows
        ' are fetched first; then one semicolon-separated string of drops, creates, inserts,
        ' updates and alters is built and handed to exeSQL once. A fetch failure or a False from
        ' exeSQL is reported via errProc and ends the Sub with no result for the caller.
        Dim pFC00 As New Shelf.FETCHCLS.FC00TYPE
        Dim pFD00 As New Shelf.FETCHCLS.FD00TYPE
        Dim strNewSQL As String = Nothing

        Dim arrFS42OLD As New ArrayList()
        Dim arrFS480OLD As New ArrayList()
        Dim arrFS48OLD As New ArrayList
        Dim initTABLE As Boolean()
        Dim sqlWk As String

        Try
            ' pFC00 is filled by fetchFC00_OLD, and its fields are carried into the rebuilt FC00
            ' through fc00INS.
            If fetchFC00_OLD(pFC00) Then '基本設定読込
                '基本設定作成指示
                strNewSQL = "drop table FC00;"
                ' Order matters inside the batch: FC00 is dropped before fc00SQL creates it again,
                ' and the insert follows the create.
                strNewSQL = strNewSQL & fc00SQL()
                strNewSQL = strNewSQL & fc00INS(pFC00.FC00040R, pFC00.FC00050R, pFC00.FC00060R, pFC00.FC00200R, pFC00.FC00230R)


                If fetchFD00_OLD(pFD00) Then '伝票No読込
                    '伝票No作成指示
                    strNewSQL = strNewSQL & "drop table FD00;"
                    strNewSQL = strNewSQL & fd00SQL()
                    ' The new FD00 row takes the old FD00020 and FD00030 values, which fd00INS
                    ' writes into FD00020 and FD00040.
                    strNewSQL = strNewSQL & fd00INS(pFD00.FD00020, pFD00.FD00030)

                    '取引先テーブルを作成、適用分の作成
                    strNewSQL = strNewSQL & "insert into FT10("
                    ' Adds the FT10 row keyed '1' and '9999999999999', with eleven blank text
                    ' columns and 0 in FT10160, for both source kinds. For "Net", initTbCheck does
                    ' not touch FT10, so the table must already have these columns. When FT10 was
                    ' built by ft10SQL, its primary key on FT10010 and FT10020 rejects a second
                    ' row with this pair.
                    strNewSQL = strNewSQL & "FT10010,"
                    strNewSQL = strNewSQL & "FT10020,"
                    strNewSQL = strNewSQL & "FT10030,"
                    strNewSQL = strNewSQL & "FT10040,"
                    strNewSQL = strNewSQL & "FT10050,"
                    strNewSQL = strNewSQL & "FT10060,"
                    strNewSQL = strNewSQL & "FT10070,"
                    strNewSQL = strNewSQL & "FT10080,"
                    strNewSQL = strNewSQL & "FT10090,"
                    strNewSQL = strNewSQL & "FT10100,"
                    strNewSQL = strNewSQL & "FT10110,"
                    strNewSQL = strNewSQL & "FT10120,"
                    strNewSQL = strNewSQL & "FT10130,"
                    strNewSQL = strNewSQL & "FT10140,"
                    strNewSQL = strNewSQL & "FT10150,"
                    strNewSQL = strNewSQL & "FT10160"
                    strNewSQL = strNewSQL & ") values ("
                    strNewSQL = strNewSQL & "'1',"
                    strNewSQL = strNewSQL & "'9999999999999',"
                    strNewSQL = strNewSQL & "'入庫インポート適用分',"
                    strNewSQL = strNewSQL & "'ニュウコインポート',"
                    strNewSQL = strNewSQL & "' ',"
                    strNewSQL = strNewSQL & "' ',"
                    strNewSQL = strNewSQL & "' ',"
                    strNewSQL = strNewSQL & "' ',"
                    strNewSQL = strNewSQL & "' ',"
                    strNewSQL = strNewSQL & "' ',"
                    strNewSQL = strNewSQL & "' ',"
                    strNewSQL = strNewSQL & "' ',"
                    strNewSQL = strNewSQL & "' ',"
                    strNewSQL = strNewSQL & "' ',"
                    strNewSQL = strNewSQL & "' ',"
                    strNewSQL = strNewSQL & CStr(0) & ");"

                    'ZAMEN作成(Shelf.netだけかも)
                    If strExeName = "xls" Then
                        ' For "xls" a single update turns FZ50 rows keyed '5'/'1' into '3'/'1' and
                        ' sets FZ50070 and FZ50170 in the same step.
                        strNewSQL = strNewSQL & "update FZ50 set FZ50010='3',"
                        strNewSQL = strNewSQL & "FZ50020 = '1',"
                        strNewSQL = strNewSQL & "FZ50070 = '9999999999999',"
                        strNewSQL = strNewSQL & "FZ50170 = '1'"
                        strNewSQL = strNewSQL & " where FZ50010 = '5'"
                        strNewSQL = strNewSQL & " and FZ50020 = '1';"
                    Else
                        ' For "Net" the same rows are moved to '3' with FZ50170 '1', and FZ50070
                        ' is set by the next statement instead.
                        strNewSQL = strNewSQL & "update FZ50 set FZ50010='3',"
                        strNewSQL = strNewSQL & "FZ50020 = '1',"
                        strNewSQL = strNewSQL & "FZ50170 = '1'"
                        strNewSQL = strNewSQL & " where FZ50010 = '5'"
                        strNewSQL = strNewSQL & " and FZ50020 = '1';"
                        ' This runs after the conversion above, so it reaches the converted rows
                        ' and any other FZ50010 '3' row whose FZ50070 is a single blank.
                        strNewSQL = strNewSQL & "update FZ50 set FZ50070 = '9999999999999'"
                        strNewSQL = strNewSQL & " where FZ50010 = '3'"
                        strNewSQL = strNewSQL & " and FZ50070 = ' ';"
                    End If

                    ' Adds three non-null text columns to FS30; the update below fills every
                    ' existing row, since it has no where clause.
                    strNewSQL = strNewSQL & "alter table FS30 add FS30110 text(50) not null;"
                    strNewSQL = strNewSQL & "alter table FS30 add FS30120 text(50) not null;"
                    strNewSQL = strNewSQL & "alter table FS30 add FS30130 text(50) not null;"
                    strNewSQL = strNewSQL & "update FS30 set FS30110= '1',"
                    strNewSQL = strNewSQL & "FS30120= '1',"
                    strNewSQL = strNewSQL & "FS30130 = ' ';"

                    '仕入先、請求先テーブルの作成(会社テーブル)
                    strNewSQL = strNewSQL & fs42SQL()

                    '伝票調整の請求先テーブル作成(会社テーブル)
                    strNewSQL = strNewSQL & ft47SQL()

                    'ここから法人関係読み込み
                    'Shelf.xls


                    'テーブルの存在チェック
                    ReDim initTABLE(1)

                    sqlWk = Nothing


                    ' The FS48 and FS480 reads happen now, while the drops for those tables are
                    ' still only text in strNewSQL. Because exeSQL runs that text later, the old
                    ' rows are captured before the tables disappear. initTABLE(0) and initTABLE(1)
                    ' record whether each read succeeded.
                    sqlWk = "select * from FS48"
                    initTABLE(0) = fetchFS48OLD(sqlWk, arrFS48OLD)


                    sqlWk = Nothing
                    sqlWk = "select * from FS480"
                    initTABLE(1) = fetchFS480OLD(sqlWk, arrFS480OLD)


                    ' Both old tables are dropped but only FS48 is created again, by fs48SQL; rows
                    ' from both sources end up in FS48, told apart by FS48010.
                    strNewSQL = strNewSQL & "drop table FS48;drop table FS480;"

                    strNewSQL = strNewSQL & fs48SQL()


                    'データが有れば移送
                    If initTABLE(0) Then
                        ' Old FS48 rows are inserted with FS48010 '3'.
                        strNewSQL = strNewSQL & fs48INS(arrFS48OLD)
                    End If


                    If initTABLE(1) Then
                        ' Old FS480 rows are inserted with FS48010 '5'.
                        strNewSQL = strNewSQL & fs480INS(arrFS480OLD)
                    End If

                    'ここまで法人関係読み込み

                    '銀行口座テーブル作成
                    strNewSQL = strNewSQL & bankSQL()

                    '2ヶ月後の期間を設定
                    strNewSQL = strNewSQL & "update MDBLOCK set LIMIT_Z = '" & CStr(DateAdd("m", 2, Date.Today)) & "'"

                    ' DateAdd with "m" keeps the day of month where it exists and otherwise moves
                    ' to the last day of the target month, so a 31st plus two months can land on a
                    ' 30th. CStr formats the date with the current culture's short date pattern.
                    strNewSQL = strNewSQL & " where ID = '1';"

                    ' The whole batch goes to exeSQL in one call, and its Boolean result is the
                    ' only success check.
                    If exeSQL(strNewSQL, Nothing, Nothing) Then


                    Else
                        Call errProc("frmMDBImp-reMakeMDB", "インポートMDB更新に失敗しました。")
                        Exit Sub
                    End If
                Else
                    Call errProc("frmMDBImp-reMakeMDB", "伝票No読込みに失敗しました")
                    Exit Sub
                End If

            Else
                Call errProc("frmMDBImp-reMakeMDB", "基本設定読込みに失敗しました")
                Exit Sub
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Enables btnOk only when both paths are filled and the target folder differs from the folder
    ''' holding the source file. The source folder is cut from txtPath by length: the text minus
    ''' "zk.mdb" and, if present, its trailing separator.
    ''' </summary>
    Private Sub btnSet()
        Dim strImpMDB As String = Nothing
        Dim intWkImpMDB As Integer = 0
        Dim intCmpLen As Integer = 0
        Dim strImpPath As String = Nothing

        Try
            If (Me.txtPath.Text <> Nothing) And (Me.txtSend.Text <> Nothing) Then

                intWkImpMDB = Len(Me.txtPath.Text)
                ' strImpMDB is used only to test what precedes "zk.mdb"; the length arithmetic
                ' works on the full txtPath text.
                strImpMDB = Replace(Me.txtPath.Text, "zk.mdb", "")

                ' Example: "D:\Old\zk.mdb" has 13 characters; removing "zk.mdb" leaves a trailing
                ' backslash, so 13 - 7 = 6 and Left gives "D:\Old".
                If Microsoft.VisualBasic.Right(strImpMDB, 1) = IO.Path.DirectorySeparatorChar Then
                    intCmpLen = intWkImpMDB - 7
                Else
                    intCmpLen = intWkImpMDB - 6
                End If

                strImpPath = Microsoft.VisualBasic.Left(Me.txtPath.Text, intCmpLen)
                ' The folder dialog's path is compared as plain text, so only an identical string
                ' counts as the same folder.
                If Me.txtSend.Text = strImpPath Then
                    MsgBox("インポート元パスと出力先が重複の為不可です", _
                            MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                    ' Returning here does not touch btnOk.Enabled, so the button keeps the state
                    ' it had before this check.
                    Exit Sub
                Else
                    Me.btnOk.Enabled = True
                End If

            Else
                ' Either box empty disables btnOk.
                Me.btnOk.Enabled = False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '*******************************
    '機能：SQL文字列作成関数(FC00)
    '戻値：SQL
    '引数：なし
    '備考：
    '*******************************
    Private Function fc00SQL() As String
        ' Builds the FC00 create statement with 32 columns, FC00010 to FC00320, all not null.
        Dim wkSQL As String

        wkSQL = Nothing
        wkSQL = "create table FC00("
        wkSQL = wkSQL & "FC00010 text(1) not null,"
        wkSQL = wkSQL & "FC00020 long not null,"
        wkSQL = wkSQL & "FC00030 long not null,"
        wkSQL = wkSQL & "FC00040 text(1) not null,"
        wkSQL = wkSQL & "FC00050 text(50) not null,"
        wkSQL = wkSQL & "FC00060 text(1) not null,"
        wkSQL = wkSQL & "FC00070 text(50) not null,"
        wkSQL = wkSQL & "FC00080 text(50) not null,"
        wkSQL = wkSQL & "FC00090 text(50) not null,"
        wkSQL = wkSQL & "FC00100 text(50) not null,"
        wkSQL = wkSQL & "FC00110 text(50) not null,"
        wkSQL = wkSQL & "FC00120 text(50) not null,"
        wkSQL = wkSQL & "FC00130 text(50) not null,"
        wkSQL = wkSQL & "FC00140 text(50) not null,"
        wkSQL = wkSQL & "FC00150 text(50) not null,"
        wkSQL = wkSQL & "FC00160 text(50) not null,"
        wkSQL = wkSQL & "FC00170 text(50) not null,"
        wkSQL = wkSQL & "FC00180 text(50) not null,"
        wkSQL = wkSQL & "FC00190 single not null,"
        wkSQL = wkSQL & "FC00200 text(50) not null,"
        wkSQL = wkSQL & "FC00210 text(50) not null,"
        wkSQL = wkSQL & "FC00220 single not null,"
        wkSQL = wkSQL & "FC00230 single not null,"
        wkSQL = wkSQL & "FC00240 text(50) not null,"
        wkSQL = wkSQL & "FC00250 text(50) not null,"
        wkSQL = wkSQL & "FC00260 single not null,"
        wkSQL = wkSQL & "FC00270 single not null,"
        wkSQL = wkSQL & "FC00280 text(50) not null,"
        wkSQL = wkSQL & "FC00290 text(50) not null,"
        wkSQL = wkSQL & "FC00300 text(50) not null,"
        wkSQL = wkSQL & "FC00310 text(50) not null,"
        wkSQL = wkSQL & "FC00320 text(50) not null);"

        Return wkSQL
    End Function
    ''' <summary>
    ''' Builds the single FC00 insert, with 32 values in column order. The arguments are placed by
    ''' position: FC00040R, FC00050R and FC00060R go to the columns of the same name, FC00230R is
    ''' written into FC00240 and FC00200R into FC00300, while FC00200 gets '1' and FC00230 gets 0.
    ''' Each argument is wrapped in single quotes as is.
    ''' </summary>
    Private Function fc00INS(ByVal FC00040R As String, ByVal FC00050R As String, ByVal FC00060R As String, ByVal FC00200R As String, ByVal FC00230R As String) As String
        Dim wkSQL As String

        wkSQL = Nothing
        wkSQL = "insert into FC00("
        wkSQL = wkSQL & "FC00010,"
        wkSQL = wkSQL & "FC00020,"
        wkSQL = wkSQL & "FC00030,"
        wkSQL = wkSQL & "FC00040,"
        wkSQL = wkSQL & "FC00050,"
        wkSQL = wkSQL & "FC00060,"
        wkSQL = wkSQL & "FC00070,"
        wkSQL = wkSQL & "FC00080,"
        wkSQL = wkSQL & "FC00090,"
        wkSQL = wkSQL & "FC00100,"
        wkSQL = wkSQL & "FC00110,"
        wkSQL = wkSQL & "FC00120,"
        wkSQL = wkSQL & "FC00130,"
        wkSQL = wkSQL & "FC00140,"
        wkSQL = wkSQL & "FC00150,"
        wkSQL = wkSQL & "FC00160,"
        wkSQL = wkSQL & "FC00170,"
        wkSQL = wkSQL & "FC00180,"
        wkSQL = wkSQL & "FC00190,"
        wkSQL = wkSQL & "FC00200,"
        wkSQL = wkSQL & "FC00210,"
        wkSQL = wkSQL & "FC00220,"
        wkSQL = wkSQL & "FC00230,"
        wkSQL = wkSQL & "FC00240,"
        wkSQL = wkSQL & "FC00250,"
        wkSQL = wkSQL & "FC00260,"
        wkSQL = wkSQL & "FC00270,"
        wkSQL = wkSQL & "FC00280,"
        wkSQL = wkSQL & "FC00290,"
        wkSQL = wkSQL & "FC00300,"
        wkSQL = wkSQL & "FC00310,"
        wkSQL = wkSQL & "FC00320) values("
        ' FC00010 to FC00030 get '1', 0 and 0; the eleven blanks after the three arguments fill
        ' FC00070 to FC00170.
        wkSQL = wkSQL & "'1',"
        wkSQL = wkSQL & CStr(0) & ","
        wkSQL = wkSQL & CStr(0) & ","
        wkSQL = wkSQL & "'" & FC00040R & "',"
        wkSQL = wkSQL & "'" & FC00050R & "',"
        wkSQL = wkSQL & "'" & FC00060R & "',"
        wkSQL = wkSQL & "' ',"
        wkSQL = wkSQL & "' ',"
        wkSQL = wkSQL & "' ',"
        wkSQL = wkSQL & "' ',"
        wkSQL = wkSQL & "' ',"
        wkSQL = wkSQL & "' ',"
        wkSQL = wkSQL & "' ',"
        wkSQL = wkSQL & "' ',"
        wkSQL = wkSQL & "' ',"
        wkSQL = wkSQL & "' ',"
        wkSQL = wkSQL & "' ',"
        ' FC00180 gets '2'; the next line fills FC00190.
        wkSQL = wkSQL & "'" & "2" & "',"
        wkSQL = wkSQL & CStr(8) & ","  '税率8分率で初期設定
        wkSQL = wkSQL & "'" & "1" & "',"
        wkSQL = wkSQL & "' ',"
        wkSQL = wkSQL & CStr(0) & ","
        wkSQL = wkSQL & CStr(0) & ","
        wkSQL = wkSQL & "'" & FC00230R & "',"
        wkSQL = wkSQL & "' ',"
        wkSQL = wkSQL & CStr(0) & ","
        wkSQL = wkSQL & CStr(0) & ","
        ' FC00280 gets '31' and FC00290 gets '1'.
        wkSQL = wkSQL & "'31',"
        wkSQL = wkSQL & "'" & "1" & "',"
        wkSQL = wkSQL & "'" & FC00200R & "',"
        ' FC00310 and FC00320 close the list with '1' and '0'.
        wkSQL = wkSQL & "'1',"
        wkSQL = wkSQL & "'0');"

        Return wkSQL
    End Function
    ''' <summary>
    ''' Creates FD00 with a one-character key column and four long columns.
    ''' </summary>
    Private Function fd00SQL() As String
        Dim wkSQL As String

        wkSQL = Nothing
        wkSQL = "create table FD00("
        wkSQL = wkSQL & "FD00010 text(1) not null,"
        wkSQL = wkSQL & "FD00020 long not null,"
        wkSQL = wkSQL & "FD00030 long not null,"
        wkSQL = wkSQL & "FD00040 long not null,"
        wkSQL = wkSQL & "FD00050 long not null);"

        Return wkSQL
    End Function
    ''' <summary>
    ''' Example: lngNyuNo 120 and lngSyuNo 45 give the row ('1', 120, 0, 45, 0), so FD00030 and
    ''' FD00050 always start at 0.
    ''' </summary>
    Private Function fd00INS(ByVal lngNyuNo As Long, ByVal lngSyuNo As Long) As String
        Dim wkSQL As String

        wkSQL = Nothing
        wkSQL = "insert into FD00("
        wkSQL = wkSQL & "FD00010,"
        wkSQL = wkSQL & "FD00020,"
        wkSQL = wkSQL & "FD00030,"
        wkSQL = wkSQL & "FD00040,"
        wkSQL = wkSQL & "FD00050) values("
        wkSQL = wkSQL & "'1',"
        wkSQL = wkSQL & CStr(lngNyuNo) & ","
        wkSQL = wkSQL & CStr(0) & ","
        wkSQL = wkSQL & CStr(lngSyuNo) & ","
        wkSQL = wkSQL & CStr(0) & ");"

        Return wkSQL
    End Function

    '*******************************
    '機能：SQL文字列作成関数(FT10)
    '戻値：SQL
    '引数：なし
    '備考：
    '*******************************
    Private Function ft10SQL() As String
        ' Creates FT10 with 16 columns, FT10010 to FT10160, plus a primary unique index on FT10010
        ' and FT10020; initTbCheck compares tbItems with this count of 16.
        Dim wkSQL As String

        wkSQL = Nothing
        wkSQL = "create table FT10("
        wkSQL = wkSQL & "FT10010 text(1) not null,"
        wkSQL = wkSQL & "FT10020 text(50) not null,"
        wkSQL = wkSQL & "FT10030 text(50) not null,"
        wkSQL = wkSQL & "FT10040 text(50) not null,"
        wkSQL = wkSQL & "FT10050 text(50) not null,"
        wkSQL = wkSQL & "FT10060 text(50) not null,"
        wkSQL = wkSQL & "FT10070 text(50) not null,"
        wkSQL = wkSQL & "FT10080 text(50) not null,"
        wkSQL = wkSQL & "FT10090 text(50) not null,"
        wkSQL = wkSQL & "FT10100 text(50) not null,"
        wkSQL = wkSQL & "FT10110 text(50) not null,"
        wkSQL = wkSQL & "FT10120 text(50) not null,"
        wkSQL = wkSQL & "FT10130 text(50) not null,"
        wkSQL = wkSQL & "FT10140 text(50) not null,"
        wkSQL = wkSQL & "FT10150 text(50) not null,"
        wkSQL = wkSQL & "FT10160 long not null);"

        wkSQL = wkSQL & "create unique index FT10IX1 on FT10(FT10010,FT10020) with primary;"

        Return wkSQL
    End Function

    '*******************************
    '機能：SQL文字列作成関数(FS42)(仕入法人、親会社)
    '戻値：SQL
    '引数：なし
    '備考：
    '*******************************
    Private Function fs42SQL() As String
        ' Creates an empty FS42 whose single column is also its primary key.
        Dim wkSQL As String

        wkSQL = Nothing
        wkSQL = "create table FS42("
        wkSQL = wkSQL & "FS42010 text(50) not null);"
        wkSQL = wkSQL & "create unique index FS42IX1 on FS42(FS42010) with primary;"

        Return wkSQL
    End Function


    '*******************************
    '機能：SQL文字列作成関数(FT47)(伝票(請求)法人情報)
    '戻値：SQL
    '引数：なし
    '備考：
    '*******************************
    Private Function ft47SQL() As String
        ' Creates an empty FT47 keyed by the pair FT47010 and FT47020.
        Dim wkSQL As String

        wkSQL = Nothing
        wkSQL = "create table FT47("
        wkSQL = wkSQL & "FT47010 text(13) not null,"
        wkSQL = wkSQL & "FT47020 text(13) not null,"
        wkSQL = wkSQL & "FT47030 text(3) not null,"
        wkSQL = wkSQL & "FT47040 single not null,"
        wkSQL = wkSQL & "FT47050 text(50) not null);"
        wkSQL = wkSQL & "create unique index FT47IX1 on FT47(FT47010,FT47020) with primary;"

        Return wkSQL
    End Function
    '*******************************
    '機能：SQL文字列作成関数(FS48)(自社法人情報+としても)
    '戻値：SQL
    '引数：なし
    '備考：
    '*******************************
    Private Function fs48SQL() As String
        ' Creates FS48 with a two-character code column and a name column and no index, so the
        ' inserts from both old tables cannot collide on a key.
        Dim wkSQL As String

        wkSQL = Nothing
        wkSQL = "create table FS48("
        wkSQL = wkSQL & "FS48010 text(2) not null,"
        wkSQL = wkSQL & "FS48020 text(50) not null);"

        Return wkSQL
    End Function
    '*******************************
    '機能：自社法人テーブルへのインポート用SQL作成
    '戻値：SQL
    '引数：なし
    '備考：Shelf.xls版
    '*******************************
    Private Function fs48INS(ByVal FS48OLDArrayList As ArrayList) As String
        ' Turns each fetched old FS48 entry into its own insert with FS48010 '3'. FS48OLD010R is
        ' read through late binding on the ArrayList element and passed through cvInpData. An
        ' empty list returns Nothing, which adds nothing when reMakeMDB appends it.
        Dim i As Integer
        Dim strSQL As String = Nothing

        i = 0
        If FS48OLDArrayList.Count > 0 Then
            For i = 0 To FS48OLDArrayList.Count - 1

                strSQL = strSQL & "insert into FS48(FS48010,FS48020) values("
                strSQL = strSQL & "'3',"
                strSQL = strSQL & "'" & cvInpData(FS48OLDArrayList(i).FS48OLD010R) & "');"

            Next i
        End If

        Return strSQL
    End Function


    '*******************************
    '機能：自社法人テーブル(Shelf.Net版)のデータを移送する
    '戻値：SQL
    '引数：なし
    '備考：
    '*******************************
    Private Function fs480INS(ByVal FS480OLDArrayList As ArrayList) As String
        ' Works like fs48INS for the old FS480 entries, reading FS480OLD010R and tagging each
        ' insert with FS48010 '5'.
        Dim i As Integer
        Dim strSQL As String = Nothing

        i = 0
        If FS480OLDArrayList.Count > 0 Then
            For i = 0 To FS480OLDArrayList.Count - 1

                strSQL = strSQL & "insert into FS48(FS48010,FS48020) values("
                strSQL = strSQL & "'5',"
                strSQL = strSQL & "'" & cvInpData(FS480OLDArrayList(i).FS480OLD010R) & "');"

            Next i
        End If

        Return strSQL
    End Function


    '*******************************
    '機能：SQL文字列作成関数(BANK)
    '戻値：SQL
    '引数：なし
    '備考：
    '*******************************
    Private Function bankSQL() As String
        ' Creates an empty BANK table keyed by BANKCODE.
        Dim wkSQL As String

        wkSQL = Nothing
        wkSQL = "create table BANK("
        wkSQL = wkSQL & "BANKCODE text(50) not null,"
        wkSQL = wkSQL & "BANKNAME text(50) not null);"
        wkSQL = wkSQL & "create unique index BANKIX1 on BANK(BANKCODE) with primary;"

        Return wkSQL
    End Function


End Class
