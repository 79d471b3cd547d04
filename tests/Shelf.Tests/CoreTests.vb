Imports System.IO
Imports System.Net.Sockets
Imports Shelf.My
Imports Shelf

''' <summary>Database administration, trial/login and the Help and Window menus (issue 3).</summary>
Public Class CoreTests
    Private Shared ReadOnly IniFile As String = Path.Combine(Ui.AppPath, "shelf_sys.ini")
    Private Const FileTitle As String = "インポートを行う「zk.mdb」を選択して下さい"

    ''' <summary>
    ''' xUnit builds a new instance of this class for every Fact, so Program.FirstStart runs again
    ''' before each test.
    ''' </summary>
    Public Sub New()
        Program.FirstStart()
    End Sub

    ' --- helpers ---

    ''' <summary>The menu item under top menu <paramref name="top"/> whose text starts with <paramref name="text"/>.</summary>
    Private Shared Function Item(ByVal top As Integer, ByVal text As String) As ToolStripMenuItem
        ' Top is an index into ShelfNeo's main menu (the tests use 0, 8 and 9). First throws when
        ' no child's text starts with text, so a renamed menu entry fails the test here rather
        ' than clicking nothing.
        Dim items = DirectCast(MyProject.Forms.ShelfNeo.MenuStrip.Items(top), ToolStripMenuItem).DropDownItems
        Return items.OfType(Of ToolStripMenuItem).First(Function(i) i.Text.StartsWith(text))
    End Function

    ''' <summary>
    ''' Reads a key of the Shelf section of IniFile; the tests use it to check what the program
    ''' saved and to keep values for restoring.
    ''' </summary>
    Private Shared Function Ini(ByVal key As String) As String
        Return COMMONMDL.IniFileRead("Shelf", key, "", IniFile)
    End Function

    Private Shared Sub SetIni(ByVal key As String, ByVal value As String)
        COMMONMDL.IniFileWrite("Shelf", key, value, IniFile)
    End Sub

    Private Shared Function Count(ByVal sql As String) As Long
        Return FETCHCLS.tbDataCnt(sql)
    End Function

    ''' <summary>Runs fill on the next modal dialog titled title as soon as it opens, before Ui answers it.</summary>
    Private Shared Sub OnDialog(ByVal title As String, ByVal fill As Action(Of Form))
        ' Poll is declared before it is assigned so that the lambda can post itself again. Each
        ' BeginInvoke queues poll on ShelfNeo's UI thread, so it also runs inside the message loop
        ' of a modal dialog opened after this call. That is why callers register OnDialog before
        ' the click that shows the dialog. After 100000 re-posts it stops, and fill never runs.
        Dim tries = 0
        Dim poll As Action = Nothing
        poll = Sub()
                   ' The title must match exactly. If several visible modal forms share it, the
                   ' first one in Application.OpenForms is filled.
                   Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso x.Text = title)
                   If f IsNot Nothing Then
                       fill(f)
                   ElseIf tries < 100000 Then
                       tries += 1
                       MyProject.Forms.ShelfNeo.BeginInvoke(poll)
                   End If
               End Sub
        MyProject.Forms.ShelfNeo.BeginInvoke(poll)
    End Sub

    ''' <summary>Types a file name into the open-file dialog that frmMDBImp.btnSelect shows.</summary>
    Private Shared Sub PickFile(ByVal file As String)
        ' GetType() Is GetType(ComboBox) skips controls derived from ComboBox. Of the plain combo
        ' boxes left, the last one gets the file name; Last throws if there is none.
        OnDialog(FileTitle, Sub(f) f.Controls.OfType(Of ComboBox).Last(Function(c) c.GetType() Is GetType(ComboBox)).Text = file)
    End Sub

    ''' <summary>Closes a modal form with result (a paint message lets its loop see it).</summary>
    Private Shared Sub CloseWith(ByVal f As Form, ByVal result As DialogResult)
        f.DialogResult = result
        f.Invalidate()
    End Sub

    ''' <summary>ヘルプ → ログイン: types the ID, presses 認証, returns the message it gives and closes the
    ''' form. (Ui answers the first modal form it finds, which would be the login form, not the
    ''' message box over it; so both are answered here.)</summary>
    Private Shared Function LogIn(ByVal id As String) As String
        ' Said stays Nothing if no message box titled ユーザ認証処理 was seen.
        Dim said As String = Nothing
        Ui.Run(Sub()
                   ' Both handlers are registered before the click that shows their form. The
                   ' outer one waits for the login form. The inner one is registered before btnOk
                   ' is pressed, because pressing it shows the message box modally and only
                   ' returns once the handler has closed it. Only then does btnCancel close the
                   ' login form.
                   OnDialog("ユーザー認証", Sub(f)
                                               Dim dlg = DirectCast(f, frmlogIn)
                                               dlg.txtUsrId.Text = id
                                               OnDialog("ユーザ認証処理", Sub(m)
                                                                        ' The message text is read from the non-public
                                                                        ' instance field msgbox_text of the message form. If
                                                                        ' that field is missing, GetField gives Nothing and
                                                                        ' GetValue throws.
                                                                        said = CStr(m.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(m))
                                                                        CloseWith(m, DialogResult.OK)
                                                                    End Sub)
                                               dlg.btnOk.PerformClick()
                                               dlg.btnCancel.PerformClick()
                                           End Sub)
                   Item(9, "ログイン").PerformClick()
               End Sub)
        Return said
    End Function

    ''' <summary>
    ''' A successful TCP connect means something accepts on the port; the Using closes the
    ''' connection at once. Only a SocketException counts as not listening.
    ''' </summary>
    Private Shared Function Listening(ByVal port As Integer) As Boolean
        Try
            Using c As New TcpClient("127.0.0.1", port)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function

    ''' <summary>Starts a local server (unless one is listening on port) and waits for it.</summary>
    Private Shared Function Serve(ByVal port As Integer, ByVal args As String, Optional ByVal output As Text.StringBuilder = Nothing) As Process
        ' When a server is already listening, Nothing is returned. [Stop] then does nothing, so a
        ' server the test did not start is left running.
        If Listening(port) Then Return Nothing
        Dim p As New Process
        ' Python3 must be on the PATH. Standard output is redirected only when the caller passes a
        ' buffer for it.
        p.StartInfo = New ProcessStartInfo("python3", args) With {.UseShellExecute = False, .RedirectStandardOutput = output IsNot Nothing}
        ' OutputDataReceived is raised on another thread, hence the lock. At the end of the stream
        ' e.Data is Nothing, and AppendLine then adds only a line break.
        If output IsNot Nothing Then AddHandler p.OutputDataReceived, Sub(s, e)
                                                                          SyncLock output
                                                                              output.AppendLine(e.Data)
                                                                          End SyncLock
                                                                      End Sub
        p.Start()
        If output IsNot Nothing Then p.BeginOutputReadLine()
        ' Waits at most 100 × 100 ms = 10 s. If the server is still not listening, the process is
        ' returned anyway and the test goes on.
        For i = 1 To 100
            If Listening(port) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return p
    End Function

    Private Shared Sub [Stop](ByVal p As Process)
        If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill()
    End Sub

    ''' <summary>An old-layout database (Shelf.xls edition) as frmMDBImp imports it.</summary>
    Private Shared Sub MakeOldDb(ByVal dir As String, ByVal limit As String)
        ' Removes the folder so each run builds zk.mdb into an empty folder.
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        Directory.CreateDirectory(dir)
        Dim file = Path.Combine(dir, "zk.mdb")
        ' The same ";pwd=" string is given to CreateDatabase and OpenDatabase, with the program's
        ' own database password.
        Dim pwd = ";pwd=" & FETCHCLS.DBPASSWORD
        Dim eng As New DAO.DBEngine
        eng.CreateDatabase(file, pwd)
        Dim db = eng.OpenDatabase(file, False, False, pwd)
        ' N runs from 1 to 23, and each column is FC00 plus n × 10 in three digits. n = 1 gives
        ' FC00010 text(50); n = 2 and 3 give FC00020 and FC00030 long; n = 19 gives FC00190
        ' single; n = 22 and 23 give FC00220 and FC00230 single. The FC00 insert's 23 values line
        ' up: numbers at places 2, 3, 19, 22 and 23, text elsewhere.
        Dim fc00 = Enumerable.Range(1, 23).Select(Function(n) $"FC00{n * 10:000} " & If(n = 2 OrElse n = 3, "long", If(n = 19 OrElse n >= 22, "single", "text(50)")))
        For Each stmt In {
            "create table FC00(" & String.Join(",", fc00) & ")",
            "insert into FC00 values('1',5,7,'1','1990','H',' ',' ',' ',' ',' ',' ',' ',' ',' ',' ',' ',' ',5,'1',' ',0,3)",
            "create table FD00(FD00010 text(1),FD00020 long,FD00030 long)",
            "insert into FD00 values('1',120,45)",
            "create table FZ50(FZ50010 text(1),FZ50020 text(1),FZ50040 text(50),FZ50070 text(13),FZ50170 text(1))",
            "insert into FZ50 values('5','1','2008/05/01',' ',' ')",
            "create table FS30(FS30010 text(13))",
            "insert into FS30 values('1CORE-OLD')",
            "create table FS48(FS48010 text(50))",
            "insert into FS48 values('1旧備考')",
            "create table FS480(FS480010 text(50))",
            "insert into FS480 values('1旧法人')",
            "create table FT10(FT10010 text(1),FT10020 text(50),FT10030 text(50))",
            "create table MDBLOCK(ID text(1),LIMIT_Z text(10))",
            "insert into MDBLOCK values('1','" & limit & "')"}
            db.Execute(stmt)
        Next
        db.Close()
    End Sub

    ''' <summary>Opens frmMDBImp from データベース → インポート (offered while no database is set up).</summary>
    Private Shared Sub OpenImport()
        ' Top menu 8 is enabled by hand, so its items can be clicked whatever state earlier tests
        ' left the program in.
        MyProject.Forms.ShelfNeo.MenuStrip.Items(8).Enabled = True
        Item(8, "インポート").PerformClick()
    End Sub

    ''' <summary>データベース → 新規作成 on the program's folder, which holds zk.mdb: only the path is set.</summary>
    Private Shared Sub SwitchToAppFolder()
        MyProject.Forms.ShelfNeo.MenuStrip.Items(8).Enabled = True
        Item(8, "新規作成").PerformClick()
        MyProject.Forms.frmMDBCr.btnPath.PerformClick()
    End Sub

    ' --- jobs ---

    <Fact>
    Public Sub CreateAndSwitchLoadTheSettingsAndStampTheLimit()
        Assert.Contains(Program.StartMessages, Function(m) m.Contains("まで試用できます。"))
        ' A marker row in FS49 and a cleared FC00050Z let the assertions show that switching keeps
        ' the data and loads the settings again.
        FETCHCLS.exeSQL("insert into FS49(FS49010) values('1CORE-SW')")
        COMMONMDL.FC00050Z = Nothing
        Ui.Run(AddressOf SwitchToAppFolder, "OK", "Yes", "OK")
        Assert.Contains("パスを設定（変更)します", Ui.Last(2)(0))
        ' The expected limit is two months from today, turned into text by CStr in the current
        ' culture. The program's message must format the date the same way.
        Assert.Contains(CStr(DateAdd("m", 2, Date.Today)) & "まで試用できます。", Ui.Last(1)(0))
        Assert.NotNull(COMMONMDL.FC00050Z)
        Assert.Equal(1L, Count("select * from FS49 where FS49010 = '1CORE-SW'"))
        ' Switching to the program's own folder stores that folder as PATH.
        Assert.Equal(Ui.AppPath, Ini("PATH"))
    End Sub

    <Fact>
    Public Sub PastLimitLocksTheMenusAndEveryIdIsRefused()
        ' The licence server script lies three folders above the program's folder and listens on
        ' port 8931.
        Dim licence = Serve(8931, Path.GetFullPath(Path.Combine(Ui.AppPath, "../../../stubs/licence/serve")))
        ' In Visual Basic, Nothing = "" is True, so an unset http_proxy also counts as empty.
        ' Requests then go through the local server unless a proxy is already configured.
        If Environment.GetEnvironmentVariable("http_proxy") = "" Then Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:8931")
        ' The current limit is kept so that Finally can write it back.
        Dim limit = FETCHCLS.fetchMDB()
        Dim menus As ToolStripItemCollection = Nothing
        Ui.Run(Sub() menus = MyProject.Forms.ShelfNeo.MenuStrip.Items)
        Try
            ' A limit long past makes the next path check treat the trial as expired.
            FETCHCLS.exeSQL("update MDBLOCK set LIMIT_Z = '2000/01/01' where ID = '1'")
            ' Setting the path again checks the limit: the login form opens; キャンセル locks the menus.
            Ui.Run(AddressOf SwitchToAppFolder, "OK", "Yes", "キャンセル")
            Ui.Run(Sub()
                       Assert.True(MyProject.Forms.ShelfNeo.Enabled)
                       Assert.False(menus(0).Enabled)
                       Assert.False(menus(7).Enabled)
                       Assert.False(MyProject.Forms.frmMenu.Enabled)
                   End Sub)
            ' ヘルプ → ログイン: an ID and an empty ID are both refused.
            Assert.Equal("ユーザー認証に失敗しました。", LogIn("1CORE"))
            ' PASS_WORD stays empty, so a refused login saves nothing.
            Assert.Equal("ユーザー認証に失敗しました。", LogIn(""))
            Ui.Run(Sub() Assert.False(menus(0).Enabled))
            Assert.Equal("", Ini("PASS_WORD"))
        Finally
            ' The limit is restored, and menus 0–7 and frmMenu are enabled again, since they stay
            ' locked otherwise and later tests click them. [Stop] ends the licence server only if
            ' Serve started it.
            FETCHCLS.exeSQL("update MDBLOCK set LIMIT_Z = '" & limit & "' where ID = '1'")
            Ui.Run(Sub()
                       For i = 0 To 7
                           menus(i).Enabled = True
                       Next
                       MyProject.Forms.frmMenu.Enabled = True
                   End Sub)
            [Stop](licence)
        End Try
        ' With the limit restored, the login item answers that no login is needed.
        Ui.Run(Sub() Item(9, "ログイン").PerformClick(), "OK")
        Assert.Contains("ログイン済みまたは不要です。", Ui.Last(1)(0))
    End Sub

    <Fact>
    Public Sub ImportUpgradesAnOldDatabase()
        Dim src = Path.Combine(Ui.AppPath, "core_old"), dest = Path.Combine(Ui.AppPath, "core_imp")
        ' A blank limit (one space) marks the source as never stamped. After the import, the limit
        ' is two months ahead.
        MakeOldDb(src, " ")
        If Directory.Exists(dest) Then Directory.Delete(dest, True)
        Directory.CreateDirectory(dest)
        ' The message count before the run is kept, so exactly three new ones can be checked.
        Dim before = Ui.Messages.Count
        Try
            Ui.Run(Sub()
                       OpenImport()
                       ' The destination is set before btnSelect, and PickFile is registered
                       ' before the click that shows the open-file dialog.
                       MyProject.Forms.frmMDBImp.txtSend.Text = dest
                       PickFile(Path.Combine(src, "zk.mdb"))
                       MyProject.Forms.frmMDBImp.btnSelect.PerformClick()
                       MyProject.Forms.frmMDBImp.btnOk.PerformClick()
                   End Sub, "Open", "Yes", "OK")
            ' The empty old FT10 is rebuilt without asking.
            Assert.Equal(3, Ui.Messages.Count - before)
            Assert.Contains("インポートが完了しました", Ui.Last(1)(0))
            Assert.Equal(dest, Ini("PATH"))
            Assert.Equal(16, FETCHCLS.tbItems())
            ' The old rows come back in the new layout: the FS48 text under FS48010 '3', the FS480
            ' text in FS48 under '5', the FZ50 row under '3' with FZ50070 of thirteen nines, and
            ' FS30 with FS30110 '1'.
            Assert.Equal(1L, Count("select * from FT10 where FT10020 = '9999999999999'"))
            Assert.Equal(1L, Count("select * from FS48 where FS48010 = '3' and FS48020 = '1旧備考'"))
            Assert.Equal(1L, Count("select * from FS48 where FS48010 = '5' and FS48020 = '1旧法人'"))
            Assert.Equal(1L, Count("select * from FZ50 where FZ50010 = '3' and FZ50070 = '9999999999999'"))
            Assert.Equal(1L, Count("select * from FS30 where FS30010 = '1CORE-OLD' and FS30110 = '1'"))
            Assert.Equal(CStr(DateAdd("m", 2, Date.Today)), FETCHCLS.fetchMDB())
        Finally
            ' PATH is pointed back at the program's folder and initDataSet is called, so later
            ' tests use the shared zk.mdb again.
            SetIni("PATH", Ui.AppPath)
            FETCHCLS.initDataSet()
        End Try
    End Sub

    <Fact>
    Public Sub ImportRefusesWrongFileSameFolderExistingDatabaseAndExpiredSource()
        Dim src = Path.Combine(Ui.AppPath, "core_old2"), dest = Path.Combine(Ui.AppPath, "core_imp2")
        ' The source's limit is long past, and old.mdb is an empty file whose name is not zk.mdb.
        MakeOldDb(src, "2000/01/01")
        File.WriteAllText(Path.Combine(src, "old.mdb"), "")
        If Directory.Exists(dest) Then Directory.Delete(dest, True)
        Directory.CreateDirectory(dest)
        Dim path0 = Ini("PATH")
        ' The ten answers pair with the steps in order. Open and OK go to the wrong file name, and
        ' Open and OK to the source folder used as destination. Open picks zk.mdb for the
        ' program's folder, then Yes and OK go to the first btnOk and the existing database. No
        ' declines the second btnOk, and Yes and OK go to the import into dest, which is refused
        ' as already imported.
        Ui.Run(Sub()
                   OpenImport()
                   Dim f = MyProject.Forms.frmMDBImp
                   PickFile(Path.Combine(src, "old.mdb"))
                   f.btnSelect.PerformClick()
                   f.txtSend.Text = src
                   PickFile(Path.Combine(src, "zk.mdb"))
                   f.btnSelect.PerformClick()
                   ' After the same-folder refusal, btnOk stays disabled.
                   Assert.False(f.btnOk.Enabled)
                   f.txtSend.Text = Ui.AppPath
                   PickFile(Path.Combine(src, "zk.mdb"))
                   f.btnSelect.PerformClick()
                   f.btnOk.PerformClick()
                   f.btnOk.PerformClick()
                   f.txtSend.Text = dest
                   f.btnOk.PerformClick()
               End Sub, "Open", "OK", "Open", "OK", "Open", "Yes", "OK", "No", "Yes", "OK")
        Dim said = Ui.Last(10)
        Assert.Contains("MDBファイル名に誤りがあります", said(1))
        Assert.Contains("インポート元パスと出力先が重複の為不可です", said(3))
        Assert.Contains("インポート先にデータベースが既に存在します", said(6))
        Assert.Contains("このデータベースはインポート済みです", said(9))
        ' No refusal writes a database into dest or changes PATH.
        Assert.False(File.Exists(Path.Combine(dest, "zk.mdb")))
        Assert.Equal(path0, Ini("PATH"))
        Ui.Run(Sub() MyProject.Forms.frmMDBImp.Close())
    End Sub

    <Fact>
    Public Sub BackupCopiesTheDatabaseAndKeepsAnExistingCopy()
        Dim dest = Path.Combine(Ui.AppPath, "core_back")
        If Directory.Exists(dest) Then Directory.Delete(dest, True)
        Directory.CreateDirectory(dest)
        ' The first pass overwrites and copies. The second, with overwriting off, finds the copy
        ' the first pass left and must refuse.
        For Each overwrite In {True, False}
            Ui.Run(Sub()
                       Item(0, "バックアップ").PerformClick()
                       Dim f = MyProject.Forms.frmDbBack
                       f.txtPath.Text = dest
                       ' BtnCopy is enabled by hand, so the copy can be started directly.
                       f.btnCopy.Enabled = True
                       f.chkDup.Checked = overwrite
                       f.btnCopy.PerformClick()
                   End Sub, "Yes", "OK")
        Next
        ' Across both passes, the third-last message is the first pass's success and the last one
        ' is the second pass's refusal.
        Assert.Contains("バックアップが完了しました", Ui.Last(3)(0))
        Assert.Contains("同一名のファイルが存在する為コピーできません", Ui.Last(1)(0))
        Assert.Equal(New FileInfo(Path.Combine(Ui.AppPath, "zk.mdb")).Length, New FileInfo(Path.Combine(dest, "zk.mdb")).Length)
        Ui.Run(Sub() MyProject.Forms.frmDbBack.Close())
    End Sub

    <Fact>
    Public Sub OptimiseCompactsTheDatabaseAndExitNoKeepsTheProgram()
        Dim mdb = Path.Combine(Ui.AppPath, "zk.mdb")
        ' A thousand rows go in with one exeSQL call, joined by ";". For example, i = 7 gives
        ' '1CORE-OPT0007' followed by 30 x. Deleting them leaves free space that compaction must
        ' give back, so the file shrinks.
        FETCHCLS.exeSQL(String.Join(";", Enumerable.Range(1, 1000).Select(Function(i) $"insert into FS49(FS49010) values('1CORE-OPT{i:0000}{New String("x"c, 30)}')")))
        FETCHCLS.exeSQL("delete from FS49 where FS49010 like '1CORE-OPT%'")
        Dim before = New FileInfo(mdb).Length
        Ui.Run(Sub()
                   Item(0, "データベース最適化").PerformClick()
                   MyProject.Forms.frmDbOpt.ToolStrip.Items(0).PerformClick()
                   MyProject.Forms.frmDbOpt.Close()
               End Sub, "Yes")
        Assert.True(New FileInfo(mdb).Length < before)
        Assert.False(File.Exists(Path.Combine(Ui.AppPath, "newzk.mdb")))
        ' The single FC00 row survives compaction.
        Assert.Equal(1L, Count("select * from FC00"))
        ' ファイル → 終了 asks first; No keeps the program running (Yes ends it: tried by hand).
        Ui.Run(Sub() Item(0, "終了").PerformClick(), "No")
        Assert.Contains("システムを終了します", Ui.Last(1)(0))
        Ui.Run(Sub() Assert.True(MyProject.Forms.ShelfNeo.Visible))
    End Sub

    <Fact>
    Public Sub PropertiesShowTheCountsAndSaveTheSettings()
        ' These three keys are changed by the form, so their values are kept and written back in
        ' Finally.
        Dim saved = {"Confirm", "OPENTAB", "BACKADR"}.ToDictionary(Function(k) k, Function(k) Ini(k))
        Dim errLog = Path.Combine(Ui.AppPath, "err.Log")
        Dim hadLog = File.Exists(errLog)
        ' The log gets known text if there is none yet, so frmSysErr has something to show. It is
        ' deleted afterwards only if this test made it.
        If Not hadLog Then File.WriteAllText(errLog, "core test log" & vbCrLf)
        FETCHCLS.exeSQL("insert into FS48(FS48010,FS48020) values('4','1CORE備考');insert into FS48(FS48010,FS48020) values('5','1CORE備考')")
        Try
            Ui.Run(Sub()
                       Item(9, "プロパティ").PerformClick()
                       Dim f = MyProject.Forms.frmProperty
                       Assert.Equal(CStr(Count("select * from FS48 where FS48010 in ('3','4','5')")), f.txtBk.Text)
                       ' Path.Combine gives "/zk.mdb" at the end, and the form is expected to show
                       ' it with a backslash there instead.
                       Assert.Equal(Path.Combine(Ui.AppPath, "zk.mdb").Replace("/zk.mdb", "\zk.mdb"), f.txtDbPath.Text)
                       f.chkMsg.Checked = Not f.chkMsg.Checked
                       f.cmbKensaku.SelectedItem = "カナ順"
                       ' OnClick is protected, so it is called through reflection to raise the
                       ' link's Click event.
                       GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.linkErr, {EventArgs.Empty})
                       Dim log = MyProject.Forms.frmSysErr
                       Assert.Contains("core test log", log.txtErrData.Text)
                       log.btnCopy.PerformClick()
                       log.Close()
                       Assert.False(MyProject.Forms.ShelfNeo.Controls.Contains(log))
                       f.Close()
                   End Sub, "OK")
            Assert.Contains("クリップボードにコピーしました。", Ui.Last(1)(0))
            ' Toggling chkMsg must flip Confirm between On and Off.
            Assert.Equal(If(saved("Confirm") = "On", "Off", "On"), Ini("Confirm"))
            Assert.Equal("カナ順", Ini("OPENTAB"))
            Assert.Equal("商品コード", Ini("BACKADR"))
        Finally
            For Each kv In saved
                SetIni(kv.Key, kv.Value)
            Next
            If Not hadLog Then File.Delete(errLog)
        End Try
    End Sub

    <Fact>
    Public Sub MailInquiryIsSentThroughTheSendersHost()
        Dim received As New Text.StringBuilder
        ' Python's smtpd DebuggingServer prints each message it receives to standard output, which
        ' lands in received; -u keeps that output unbuffered.
        Dim smtp = Serve(25, "-u -m smtpd -n -c DebuggingServer 127.0.0.1:25", received)
        Try
            Ui.Run(Sub()
                       ' Three sends: the first has no subject, the second uses a localhost sender
                       ' that is refused, and the third passes and is confirmed with Yes.
                       Item(9, "メール問合せ").PerformClick()
                       Dim f = MyProject.Forms.frmMailSend
                       f.txtMailAdr.Text = "t@127.0.0.1"
                       f.txtMail.Text = "core1 body"
                       f.ToolStrip.Items(0).PerformClick()
                       f.txtSubject.Text = "core1 subject"
                       f.txtMailAdr.Text = "t@localhost"
                       f.ToolStrip.Items(0).PerformClick()
                       f.txtMailAdr.Text = "t@127.0.0.1"
                       f.ToolStrip.Items(0).PerformClick()
                   End Sub, "OK", "OK", "Yes")
            Assert.Contains("件名が未入力です", Ui.Last(3)(0))
            Assert.Contains("送信元メールアドレスが不正です", Ui.Last(3)(1))
            ' Delivery runs asynchronously, so the test waits up to 50 × 100 ms for the body to
            ' show up.
            For i = 1 To 50
                If received.ToString.Contains("core1 body") Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Contains("Subject: core1 subject", received.ToString)
            Assert.Contains("support@helpdesk.example", received.ToString)
        Finally
            [Stop](smtp)
        End Try
    End Sub

    <Fact>
    Public Sub ShortcutIsWrittenOnTheDesktop()
        Dim lnk = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "Shelf.lnk")
        File.Delete(lnk)
        Ui.Run(Sub() Item(9, "ショートカット").PerformClick(), "Yes")
        Assert.Contains("TargetPath=" & Windows.Forms.Application.ExecutablePath, File.ReadAllText(lnk))
        File.Delete(lnk)
    End Sub

    <Fact>
    Public Sub HelpPagesVersionAndNaviOpenTheirForms()
        Dim titles As New HashSet(Of String)
        Ui.Run(Sub()
                   ' Each help page must show frmhelpWeb with its own title; the set counts
                   ' distinct titles against the number of pages.
                   For Each page As ToolStripMenuItem In Item(9, "ヘルプ").DropDownItems
                       page.PerformClick()
                       Assert.True(MyProject.Forms.frmhelpWeb.Visible)
                       titles.Add(MyProject.Forms.frmhelpWeb.Text)
                   Next
                   Assert.Equal(Item(9, "ヘルプ").DropDownItems.Count, titles.Count)
                   Item(9, "バージョン").PerformClick()
                   Assert.Contains(MyProject.Forms.frmVer, MyProject.Forms.ShelfNeo.MdiChildren)
                   MyProject.Forms.frmVer.Close()
                   MyProject.Forms.frmhelpWeb.Close()
               End Sub)
        Try
            ' With NAVI Off, the item only shows a message; Finally turns it back On.
            SetIni("NAVI", "Off")
            Ui.Run(Sub() Item(9, "業務NAVI").PerformClick(), "OK")
            Assert.Contains("業務メニュー表示設定が無効になっています", Ui.Last(1)(0))
        Finally
            SetIni("NAVI", "On")
        End Try
        Ui.Run(Sub()
                   Item(9, "業務NAVI").PerformClick()
                   Assert.True(MyProject.Forms.frmMenu.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub WindowMenuArrangesAndClosesTheChildren()
        Ui.Run(Sub()
                   ' W is the ウィンドウ submenu. Item 0 must give the two forms different locations,
                   ' item 1 the same Left, item 2 the same Top, and item 3 must close both.
                   Dim w = DirectCast(MyProject.Forms.ShelfNeo.MenuStrip.Items(9), ToolStripMenuItem).DropDownItems.OfType(Of ToolStripMenuItem).First(Function(i) i.Text.StartsWith("ウィンドウ")).DropDownItems
                   Item(9, "バージョン").PerformClick()
                   Item(9, "業務NAVI").PerformClick()
                   Dim a = MyProject.Forms.frmVer, b = MyProject.Forms.frmMenu
                   w(0).PerformClick()
                   Assert.NotEqual(a.Location, b.Location)
                   w(1).PerformClick()
                   Assert.Equal(a.Left, b.Left)
                   w(2).PerformClick()
                   Assert.Equal(a.Top, b.Top)
                   w(3).PerformClick()
                   Assert.True(a.IsDisposed)
                   Assert.True(b.IsDisposed)
                   ' FrmMenu is reopened because later tests use it.
                   Item(9, "業務NAVI").PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub MenuButtonsOpenTheirForms()
        Ui.Run(Sub()
                   Dim menu = MyProject.Forms.frmMenu
                   ' Windows other tests left open go first, so that each button opens one.
                   For Each c In MyProject.Forms.ShelfNeo.MdiChildren
                       If c IsNot menu Then c.Dispose()
                   Next
                   For Each btn In Buttons(menu)
                       ' MdiChildren gives a new array each time, so before is a snapshot to
                       ' compare against after the click.
                       Dim before = MyProject.Forms.ShelfNeo.MdiChildren
                       btn.PerformClick()
                       Dim opened = MyProject.Forms.ShelfNeo.MdiChildren.Except(before).ToList
                       Assert.True(opened.Count = 1, btn.Name)
                       opened(0).Close()
                   Next
               End Sub)
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first, yielding a button before anything nested inside it, so
    ''' buttons in panels and group boxes are found too.
    ''' </summary>
    Private Shared Iterator Function Buttons(ByVal c As Control) As IEnumerable(Of Button)
        For Each child As Control In c.Controls
            If TypeOf child Is Button Then Yield DirectCast(child, Button)
            For Each b In Buttons(child)
                Yield b
            Next
        Next
    End Function
End Class
