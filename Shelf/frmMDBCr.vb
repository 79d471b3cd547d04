''' <summary>
''' Lets the user choose a folder for the zk.mdb database, records that folder and three "On" flags
''' in shelf_sys.ini in the program folder, and builds the database when zk.mdb is not yet there.
''' btnPath_Click runs the flow in a fixed order: it writes the ini first, because ExistINI and
''' menuEnabled read it back. It then creates the empty database and its tables, sets the menu
''' state, runs limitSet and initDataSet, and finally shows frmMenu inside ShelfNeo. Table creation
''' builds one SQL batch from a function per table, followed by seed inserts, and runs it with a
''' single exeSQL call. limitSet keeps a trial expiry date in the single MDBLOCK row and turns on
''' ShelfNeo's first eight menu items when the date has not passed.
''' </summary>
Public Class frmMDBCr

    ''' <summary>
    ''' Any error while filling the usage text goes to errProc instead of propagating, so the form
    ''' still opens.
    ''' </summary>
    Private Sub frmMDBCr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim msg As String = Nothing
        Try

            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            msg = "  新規でシステムを使用される際にデータベースを作成" & vbCrLf
            msg += "する場所（パス）を指定して作成を行います。" & vbCrLf & vbCrLf
            msg += "デフォルトパスはプログラム起動フォルダです、" & vbCrLf
            msg += "LAN構成などで使用される場合は接続先フォルダを" & vbCrLf
            msg += "任意で指定して下さい。" & vbCrLf & vbCrLf
            msg += "■LAN構成で二台目以降のマシンで設定する際は" & vbCrLf
            msg += "最初に設定したの場所(パス)を指定します、" & vbCrLf
            msg += "又データベースを手動で移動された場合は移動先" & vbCrLf
            msg += "（パス）を指定します。"
            lbHowToUse.Text = msg

        Catch ex As Exception
            errProc("frmMDBCr_Load", ex.ToString)
        End Try
    End Sub

    Private Sub btnPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPath.Click

        Dim strPath As String = Nothing
        Dim stmes As String = Nothing
        Dim btn As String = Nothing

        Try

            ' selDbName returns Nothing when the dialog is cancelled. Comparing a String with
            ' Nothing using = treats Nothing as an empty string, so an empty path also exits here.
            strPath = selDbName()
            If strPath = Nothing Then Exit Sub

            '確認メッセージ編集（フォルダ[既存、新規]確認）
            'データベースファイル(zk.mdb)が存在するか確認
            If ExistMDB(strPath) = True Then
                ' The wording depends on whether zk.mdb already exists in the chosen folder: if it
                ' does, only the stored path changes; otherwise a new database will be created
                ' there.
                stmes = "【" & strPath & "】" & vbCrLf & "にパスを設定（変更)します" _
                        & "、よろしいですか" & vbCrLf & _
                        "＊＊　データベースパス変更　＊＊"

            Else
                stmes = "【" & strPath & "】" & vbCrLf & "にデータベースを新規作成します" _
                            & "、よろしいですか" & vbCrLf & _
                            "＊＊　データベース新規作成　＊＊"
            End If

            ' Only a Yes answer continues. Any other answer writes nothing to the ini, creates
            ' nothing, and leaves this form open for another choice.
            btn = MsgBox(stmes, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + _
                MsgBoxStyle.Question, "Shelfデータベース初期作成")

            '確認メッセージで「はい」が選択された時に実行する処理（ファイルパス情報書込）
            If btn = DialogResult.Yes Then

                'ini書き込み（PATH設定～）
                IniFileWrite("Shelf", "PATH", Trim(strPath), _
                             GetAppPath() & "\shelf_sys.ini")

                'ini書き込み（確認メッセージ～）
                IniFileWrite("Shelf", "Confirm", "On", _
                            GetAppPath() & "\shelf_sys.ini")

                'ini書き込み（保存メッセージ～）
                IniFileWrite("Shelf", "Save", "On", _
                            GetAppPath() & "\shelf_sys.ini")

                'ini書き込み（ナビゲーター～）
                IniFileWrite("Shelf", "NAVI", "On", _
                            GetAppPath() & "\shelf_sys.ini")


                ' The ini writes above must come before this point, because this check and
                ' menuEnabled look at shelf_sys.ini. If the file is still absent, every step up to
                ' Dispose is skipped.
                If ExistINI() = True Then

                    ' An existing zk.mdb is used as it is, so tables are built only in a folder
                    ' without one and existing data is never recreated.
                    If ExistMDB(strPath) = False Then

                        ' Tables are built only after dbCreate reports success. Either failure is
                        ' only reported through errProc, and the flow still goes on to menuEnabled
                        ' and opening frmMenu.
                        If dbCreate() = True Then
                            If tbCheck() = True Then '新規作成処理成功後、エラーチェック
                                '新規作成
                                MsgBox("データベース作成が完了しました。", MsgBoxStyle.Information, "データベース作成処理")
                            Else
                                errProc("frmMDBCr-btnPath_Click", "MDBテーブル作成に失敗しました。")
                            End If
                        Else
                            errProc("frmMDBCr-btnPath_Click", "MDB新規作成に失敗しました。")
                        End If

                    End If

                    ' menuEnabled reads PATH back from the ini instead of using strPath, so it
                    ' sees the value written above.
                    menuEnabled()
                    ' 使用期限の設定・確認と初期設定の読込（起動時と同じ）
                    If Not (limitSet() AndAlso initDataSet()) Then errProc("frmMDBCr-btnPath_Click", "初期設定読み込みに失敗しました。")
                    ' frmMenu is opened as an MDI child of ShelfNeo.
                    With frmMenu
                        .MdiParent = ShelfNeo
                        .Show()
                    End With

                End If

                ' The form closes before frmMenu's enabled state is set. That state copies menu
                ' item 0, which reflects whatever menuEnabled, limitSet and the login dialog left.
                ' This assignment also runs when the ini check above failed.
                Call Dispose()
                ' 期限切れで未認証なら業務NAVIも使用不可（起動時と同じ、閉じた後に設定）
                frmMenu.Enabled = ShelfNeo.MenuStrip.Items.Item(0).Enabled

            End If

        Catch ex As Exception
            ' Steps already done before an exception, such as the ini writes or the database file,
            ' are not undone.
            errProc("frmDMBCr-btnPath_Click", ex.ToString)
        End Try

    End Sub

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Try
            ' Cancelling closes the form without touching the ini or any database.
            Call Dispose()
        Catch ex As Exception
            errProc("frmDMBCr-btnEnd_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the chosen folder, or Nothing when the dialog is not confirmed, because the function
    ''' then ends without a Return. The dialog starts in the program folder, under a Desktop root,
    ''' and allows creating a new folder. Errors are rethrown to btnPath_Click's handler.
    ''' </summary>
    Private Function selDbName() As String
        Dim dlg As New FolderBrowserDialog
        Dim strDni As String = Nothing
        Try

            With dlg
                .Description = "データベースを作成するフォルダを指定してください。" & vbCrLf & _
                               "【既にデータベース作成済みの場合は既存データベースの" & vbCrLf & _
                               "パスを指定して下さい。】"
                .RootFolder = System.Environment.SpecialFolder.Desktop
                .SelectedPath = GetAppPath()
                .ShowNewFolderButton = True

                'ダイアログを表示する
                If .ShowDialog(Me) = DialogResult.OK Then

                    strDni = .SelectedPath
                    Return strDni
                End If

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' When both the ini and the zk.mdb at the stored PATH exist, items 0 to 7 are enabled and item
    ''' 8 is disabled; otherwise items 0 to 7 are disabled and item 8 is left as it was. The menu
    ''' must have at least nine items.
    ''' </summary>
    Private Sub menuEnabled()

        Dim cnt As Integer = 0
        Dim filePath As String = IniFileRead("Shelf", "PATH", "", filePathName(GetAppPath, "shelf_sys.ini"))

        Try
            ' The plain And evaluates ExistMDB even when the ini is missing.
            If ExistINI() = True And ExistMDB(filePath) = True Then

                For cnt = 0 To 7
                    ShelfNeo.MenuStrip.Items.Item(cnt).Enabled = True
                Next
                ShelfNeo.MenuStrip.Items.Item(8).Enabled = False

            Else

                For cnt = 0 To 7
                    ShelfNeo.MenuStrip.Items.Item(cnt).Enabled = False
                Next

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Appends zk.mdb with exactly one separator, so "C:\data\" and "C:\data" both give
    ''' "C:\data\zk.mdb". Dir returns an empty string when nothing matches, and that compares equal
    ''' to Nothing, which gives False.
    ''' </summary>
    Public Function ExistMDB(ByVal strPathName As String) As Boolean
        Dim strMDB As String = Nothing
        Try

            If Strings.Right(strPathName, 1) = "\" Then
                strMDB = strPathName & "zk.mdb"
            Else
                strMDB = strPathName & "\zk.mdb"
            End If

            If Dir(strMDB) = Nothing Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the ini path with the same single-separator rule as ExistMDB. File.Exists returns
    ''' False rather than throwing for a missing or invalid path.
    ''' </summary>
    Public Function ExistINI() As Boolean    'ｉni存在チェック True:存在あり False:存在なし

        Dim strINI As String = Nothing
        Try
            If Strings.Right(GetAppPath, 1) = "\" Then
                strINI = GetAppPath() & "shelf_sys.ini"
            Else
                strINI = GetAppPath() & "\shelf_sys.ini"
            End If

            'INIファイルの存在チェック処理
            Return System.IO.File.Exists(strINI)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Creates all the tables first and then inserts the seed rows into MDBLOCK, FC00 and FD00. The
    ''' inserts must follow the creates in the batch because they target those tables. The result is
    ''' False only when exeSQL reports failure.
    ''' </summary>
    Private Function tbCheck() As Boolean

        Dim cnt As Integer = 0
        Dim sqlstr As String = Nothing

        Try
            '新規作成処理
            sqlstr = MDBLOCKSQL()
            sqlstr += fc00SQL()
            sqlstr += fd00SQL()
            sqlstr += fs30SQL()
            sqlstr += fs40SQL()
            sqlstr += fz41SQL()
            sqlstr += fs42SQL()
            sqlstr += ft47SQL()
            sqlstr += fs48SQL()
            sqlstr += bankSQL()
            sqlstr += ft10SQL()
            sqlstr += fs49SQL()
            sqlstr += fz50SQL()
            sqlstr += fz60SQL()
            sqlstr += MDBLOCKINS()
            sqlstr += fc00INS()
            sqlstr += fd00INS()

            If exeSQL(sqlstr, Nothing, Nothing) = False Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' MDBLOCK holds the single row with ID '1'. limitSet stores the trial expiry date as text in
    ''' its LIMIT_Z column, which is limited to 10 characters.
    ''' </summary>
    Private Function MDBLOCKSQL() As String

        Dim sqlstr As String = Nothing
        sqlstr = "create table MDBLOCK("
        sqlstr += "ID text(1) not null,"
        sqlstr += "LIMIT_Z text(10) not null);"

        Return sqlstr

    End Function

    ''' <summary>
    ''' FC00 has 32 non-null columns and no index. fc00INS seeds it with one row that must supply
    ''' every column.
    ''' </summary>
    Private Function fc00SQL() As String

        Dim sqlstr As String = Nothing
        sqlstr = "create table FC00("
        sqlstr += "FC00010 text(1) not null,"
        sqlstr += "FC00020 long not null,"
        sqlstr += "FC00030 long not null,"
        sqlstr += "FC00040 text(1) not null,"
        sqlstr += "FC00050 text(50) not null,"
        sqlstr += "FC00060 text(1) not null,"
        sqlstr += "FC00070 text(50) not null,"
        sqlstr += "FC00080 text(50) not null,"
        sqlstr += "FC00090 text(50) not null,"
        sqlstr += "FC00100 text(50) not null,"
        sqlstr += "FC00110 text(50) not null,"
        sqlstr += "FC00120 text(50) not null,"
        sqlstr += "FC00130 text(50) not null,"
        sqlstr += "FC00140 text(50) not null,"
        sqlstr += "FC00150 text(50) not null,"
        sqlstr += "FC00160 text(50) not null,"
        sqlstr += "FC00170 text(50) not null,"
        sqlstr += "FC00180 text(50) not null,"
        sqlstr += "FC00190 single not null,"
        sqlstr += "FC00200 text(50) not null,"
        sqlstr += "FC00210 text(50) not null,"
        sqlstr += "FC00220 single not null,"
        sqlstr += "FC00230 single not null,"
        sqlstr += "FC00240 text(50) not null,"
        sqlstr += "FC00250 text(50) not null,"
        sqlstr += "FC00260 single not null,"
        sqlstr += "FC00270 single not null,"
        sqlstr += "FC00280 text(50) not null,"
        sqlstr += "FC00290 text(50) not null,"
        sqlstr += "FC00300 text(50) not null,"
        sqlstr += "FC00310 text(50) not null,"
        sqlstr += "FC00320 text(50) not null);"

        Return sqlstr

    End Function

    ''' <summary>
    ''' FD00 has five non-null columns and no index. fd00INS seeds it with one row of '1' and four
    ''' zeros.
    ''' </summary>
    Private Function fd00SQL() As String

        Dim sqlstr As String = Nothing
        sqlstr = "create table FD00("
        sqlstr += "FD00010 text(1) not null,"
        sqlstr += "FD00020 long not null,"
        sqlstr += "FD00030 long not null,"
        sqlstr += "FD00040 long not null,"
        sqlstr += "FD00050 long not null);"

        Return sqlstr

    End Function

    ''' <summary>
    ''' FS30010 is the primary key, so a second row with the same 13-character code is rejected.
    ''' </summary>
    Private Function fs30SQL() As String

        Dim sqlstr As String = Nothing
        sqlstr = "create table FS30("
        sqlstr += "FS30010 text(13) not null,"
        sqlstr += "FS30020 text(3) not null,"
        sqlstr += "FS30030 text(50) not null,"
        sqlstr += "FS30040 text(50) not null,"
        sqlstr += "FS30050 text(50) not null,"
        sqlstr += "FS30060 text(50) not null,"
        sqlstr += "FS30070 single not null,"
        sqlstr += "FS30080 single not null,"
        sqlstr += "FS30090 int not null,"
        sqlstr += "FS30100 text(50) not null,"
        sqlstr += "FS30110 text(50) not null,"
        sqlstr += "FS30120 text(50) not null,"
        sqlstr += "FS30130 text(50) not null);"
        sqlstr += "create unique index FS30IX1 on FS30" & _
            "(FS30010) with primary;"

        Return sqlstr

    End Function

    ''' <summary>
    ''' Pairs a 3-character key with a 50-character text column.
    ''' </summary>
    Private Function fs40SQL() As String

        Dim sqlstr As String = Nothing
        sqlstr = "create table FS40("
        sqlstr += "FS40010 text(3) not null,"
        sqlstr += "FS40020 text(50) not null);"
        sqlstr += "create unique index FS40IX1 on FS40" & _
            "(FS40010) with primary;"

        Return sqlstr

    End Function

    ''' <summary>
    ''' The primary key is the pair (FT47010, FT47020). Either value may repeat on its own, but the
    ''' same pair may not appear twice.
    ''' </summary>
    Private Function ft47SQL() As String

        Dim sqlstr As String = Nothing
        sqlstr = "create table FT47("
        sqlstr += "FT47010 text(13) not null,"
        sqlstr += "FT47020 text(13) not null,"
        sqlstr += "FT47030 text(3) not null,"
        sqlstr += "FT47040 single not null,"
        sqlstr += "FT47050 text(50) not null);"
        sqlstr += "create unique index FT47IX1 on FT47" & _
                  "(FT47010,FT47020) with primary;"

        Return sqlstr

    End Function

    ''' <summary>
    ''' Same shape as FS40: a 3-character key and a 50-character text column.
    ''' </summary>
    Private Function fz41SQL() As String

        Dim sqlstr As String = Nothing
        sqlstr = "create table FZ41("
        sqlstr += "FZ41010 text(3) not null,"
        sqlstr += "FZ41020 text(50) not null);"
        sqlstr += "create unique index FZ41IX1 on FZ41" & _
                  "(FZ41010) with primary;"
        Return sqlstr

    End Function

    ''' <summary>
    ''' The only column is also the primary key, so the table is a list of unique values.
    ''' </summary>
    Private Function fs42SQL() As String

        Dim sqlstr As String = Nothing
        sqlstr = "create table FS42("
        sqlstr += "FS42010 text(50) not null);"
        sqlstr += "create unique index FS42IX1 on FS42" & _
                  "(FS42010) with primary;"

        Return sqlstr

    End Function

    ''' <summary>
    ''' FS48 has no index, so its rows may repeat.
    ''' </summary>
    Private Function fs48SQL() As String

        Dim sqlstr As String = Nothing

        sqlstr = "create table FS48("
        sqlstr += "FS48010 text(2) not null,"
        sqlstr += "FS48020 text(50) not null);"

        Return sqlstr

    End Function

    ''' <summary>
    ''' BANKCODE is the primary key.
    ''' </summary>
    Private Function bankSQL() As String
        Dim sqlstr As String = Nothing
        sqlstr = "create table BANK("
        sqlstr += "BANKCODE text(50) not null,"
        sqlstr += "BANKNAME text(50) not null);"
        sqlstr += "create unique index BANKIX1 on BANK" & _
                  "(BANKCODE) with primary;"

        Return sqlstr
    End Function

    ''' <summary>
    ''' The primary key is the pair (FT10010, FT10020).
    ''' </summary>
    Private Function ft10SQL() As String

        Dim sqlstr As String = Nothing
        sqlstr = "create table FT10("
        sqlstr += "FT10010 text(1) not null,"
        sqlstr += "FT10020 text(50) not null,"
        sqlstr += "FT10030 text(50) not null,"
        sqlstr += "FT10040 text(50) not null,"
        sqlstr += "FT10050 text(50) not null,"
        sqlstr += "FT10060 text(50) not null,"
        sqlstr += "FT10070 text(50) not null,"
        sqlstr += "FT10080 text(50) not null,"
        sqlstr += "FT10090 text(50) not null,"
        sqlstr += "FT10100 text(50) not null,"
        sqlstr += "FT10110 text(50) not null,"
        sqlstr += "FT10120 text(50) not null,"
        sqlstr += "FT10130 text(50) not null,"
        sqlstr += "FT10140 text(50) not null,"
        sqlstr += "FT10150 text(50) not null,"
        sqlstr += "FT10160 long not null);"
        sqlstr += "create unique index FT10IX1 on FT10" & _
                  "(FT10010,FT10020) with primary;"

        Return sqlstr

    End Function

    ''' <summary>
    ''' Like FS42, the single column is its own primary key.
    ''' </summary>
    Private Function fs49SQL() As String

        Dim sqlstr As String = Nothing
        sqlstr = "create table FS49("
        sqlstr += "FS49010 text(50) not null);"
        sqlstr += "create unique index FS49IX1 on FS49" & _
                  "(FS49010) with primary;"

        Return sqlstr

    End Function

    ''' <summary>
    ''' The primary key has four columns. FZ50IX2 and FZ50IX3 are non-unique indexes, and FZ50IX3
    ''' has FZ50070 as its leading column.
    ''' </summary>
    Private Function fz50SQL() As String

        Dim sqlstr As String = Nothing
        sqlstr = "create table FZ50("
        sqlstr += "FZ50010 text(1) not null,"
        sqlstr += "FZ50020 text(1) not null,"
        sqlstr += "FZ50030 text(50) not null,"
        sqlstr += "FZ50040 text(50) not null,"
        sqlstr += "FZ50050 long not null,"
        sqlstr += "FZ50060 integer not null,"
        sqlstr += "FZ50070 text(13) not null,"
        sqlstr += "FZ50080 text(50) not null,"
        sqlstr += "FZ50090 text(50) not null,"
        sqlstr += "FZ50100 text(50) not null,"
        sqlstr += "FZ50110 text(50) not null,"
        sqlstr += "FZ50120 text(50) not null,"
        sqlstr += "FZ50130 text(50) not null,"
        sqlstr += "FZ50140 text(50) not null,"
        sqlstr += "FZ50150 text(50) not null,"
        sqlstr += "FZ50160 text(50) not null,"
        sqlstr += "FZ50170 text(1) not null,"
        sqlstr += "FZ50180 long not null,"
        sqlstr += "FZ50190 single not null,"
        sqlstr += "FZ50200 long not null,"
        sqlstr += "FZ50210 single not null,"
        sqlstr += "FZ50220 long not null,"
        sqlstr += "FZ50230 text(50) not null,"
        sqlstr += "FZ50240 text(50) not null,"
        sqlstr += "FZ50250 text(50) not null,"
        sqlstr += "FZ50260 text(50) not null,"
        sqlstr += "FZ50270 text(50) not null);"
        sqlstr += "create unique index FZ50IX1 on FZ50" & _
                  "(FZ50010,FZ50020,FZ50050,FZ50060) with primary;"
        sqlstr += "create index FZ50IX2 on FZ50" & _
                  "(FZ50040);"
        sqlstr += "create index FZ50IX3 on FZ50" & _
                  "(FZ50070,FZ50040);"

        Return sqlstr

    End Function

    ''' <summary>
    ''' The primary key is the pair (FZ60010, FZ60020).
    ''' </summary>
    Private Function fz60SQL() As String

        Dim sqlstr As String = Nothing
        sqlstr = "create table FZ60("
        sqlstr += "FZ60010 text(10) not null,"
        sqlstr += "FZ60020 text(13) not null,"
        sqlstr += "FZ60030 text(3) not null,"
        sqlstr += "FZ60040 text(50) not null,"
        sqlstr += "FZ60050 long not null,"
        sqlstr += "FZ60060 single not null,"
        sqlstr += "FZ60070 long not null,"
        sqlstr += "FZ60080 text(50) not null);"
        sqlstr += "create unique index FZ60IX1 on FZ60" & _
                  "(FZ60010,FZ60020) with primary;"
        Return sqlstr

    End Function

    ''' <summary>
    ''' LIMIT_Z starts as a single space, which IsDate rejects, so the first limitSet call writes an
    ''' expiry two months ahead.
    ''' </summary>
    Private Function MDBLOCKINS() As String

        Dim sqlstr As String = Nothing
        sqlstr = "insert into MDBLOCK("
        sqlstr += "ID,"
        sqlstr += "LIMIT_Z) values("
        sqlstr += "'1',"
        sqlstr += "' ');"

        Return sqlstr

    End Function

    ''' <summary>
    ''' The values are positional and must stay in the same order as the 32 listed columns. Text
    ''' columns get quoted literals and long or single columns get bare numbers.
    ''' </summary>
    Private Function fc00INS() As String

        Dim sqlstr As String = Nothing
        sqlstr = "insert into FC00("
        sqlstr += "FC00010,"
        sqlstr += "FC00020,"
        sqlstr += "FC00030,"
        sqlstr += "FC00040,"
        sqlstr += "FC00050,"
        sqlstr += "FC00060,"
        sqlstr += "FC00070,"
        sqlstr += "FC00080,"
        sqlstr += "FC00090,"
        sqlstr += "FC00100,"
        sqlstr += "FC00110,"
        sqlstr += "FC00120,"
        sqlstr += "FC00130,"
        sqlstr += "FC00140,"
        sqlstr += "FC00150,"
        sqlstr += "FC00160,"
        sqlstr += "FC00170,"
        sqlstr += "FC00180,"
        sqlstr += "FC00190,"
        sqlstr += "FC00200,"
        sqlstr += "FC00210,"
        sqlstr += "FC00220,"
        sqlstr += "FC00230,"
        sqlstr += "FC00240,"
        sqlstr += "FC00250,"
        sqlstr += "FC00260,"
        sqlstr += "FC00270,"
        sqlstr += "FC00280,"
        sqlstr += "FC00290,"
        sqlstr += "FC00300,"
        sqlstr += "FC00310,"
        sqlstr += "FC00320) values("
        sqlstr += "'1',"
        ' & converts the integer 0 to the text "0", so each such line appends "0,".
        sqlstr += 0 & ","
        sqlstr += 0 & ","
        sqlstr += "'1',"
        sqlstr += "'1988',"
        sqlstr += "'H',"
        sqlstr += "' ',"
        sqlstr += "' ',"
        sqlstr += "' ',"
        sqlstr += "' ',"
        sqlstr += "' ',"
        sqlstr += "' ',"
        sqlstr += "' ',"
        sqlstr += "' ',"
        sqlstr += "' ',"
        sqlstr += "' ',"
        sqlstr += "' ',"
        sqlstr += "'2',"
        sqlstr += 8 & ","
        sqlstr += "'1',"
        sqlstr += "' ',"
        sqlstr += 0 & ","
        sqlstr += 0 & ","
        sqlstr += "'3',"
        sqlstr += "' ',"
        sqlstr += 0 & ","
        sqlstr += 0 & ","
        sqlstr += "'31',"
        sqlstr += "'1',"
        sqlstr += "'1',"
        sqlstr += "'1',"
        sqlstr += "'0');"

        Return sqlstr


    End Function

    ''' <summary>
    ''' Seeds the FD00 row, quoting the text column and leaving the four numeric columns as bare
    ''' zeros.
    ''' </summary>
    Private Function fd00INS() As String

        Dim sqlstr As String = Nothing
        sqlstr = "insert into FD00("
        sqlstr += "FD00010,"
        sqlstr += "FD00020,"
        sqlstr += "FD00030,"
        sqlstr += "FD00040,"
        sqlstr += "FD00050) values("
        sqlstr += "'1',"
        sqlstr += 0 & ","
        sqlstr += 0 & ","
        sqlstr += 0 & ","
        sqlstr += 0 & ");"

        Return sqlstr

    End Function

    ''' <summary>
    ''' First makes sure LIMIT_Z holds a date, then compares that date with today. Success is
    ''' reported as True, and problems surface only as exceptions rethrown to the caller.
    ''' </summary>
    Private Function limitSet() As Boolean
        Dim sqlstr As String = Nothing
        Dim dateStr As String = Nothing
        Dim check As Integer = 0

        Try
            dateStr = fetchMDB()
            If IsDate(dateStr) = False Then
                ' DateAdd with "m" moves by calendar months and keeps the day where possible. &
                ' turns the resulting Date into text using the current short date format.
                sqlstr = "update MDBLOCK set LIMIT_Z = '" & _
                         DateAdd("m", 2, Date.Today) & "'"
                sqlstr += " where ID = '1'"

                ' A failed update is only reported. The value is read again below regardless.
                If exeSQL(sqlstr, Nothing, Nothing) = False Then
                    errProc("Shelf-limitSet", "使用期限更新に失敗しました。")
                End If

            End If

            dateStr = fetchMDB()
            ' Only a date strictly before today opens the login dialog modally. On the expiry day
            ' itself the trial branch still runs.
            If dateStr < Date.Today Then
                frmlogIn.ShowDialog()
            Else

                ' Enables menu items 0 to 7 even if menuEnabled disabled them earlier, then shows
                ' the stored expiry date.
                For check = 0 To 7
                    ShelfNeo.MenuStrip.Items.Item(check).Enabled = True
                Next

                MsgBox(dateStr & "まで試用できます。", MsgBoxStyle.Information, "使用期間のお知らせ")
            End If

            ' Reached after either branch, so btnPath_Click's AndAlso always goes on to call
            ' initDataSet.
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
