Imports System
''' <summary>
''' Main application window. It builds its menu bar in code at load time and turns the business
''' menus on or off from three checks: whether shelf_sys.ini exists, whether zk.mdb exists, and the
''' trial limit stored in MDBLOCK. Every business, master and help window opens as an MDI child of
''' this form. The top-level order of MenuStrip.Items is shared state that menuEnabled, limitSet and
''' menuHelpLogIn_Click all read by index.
''' </summary>
Public Class ShelfNeo
    ''' <summary>
    ''' Handles every close request for the main form, such as the title-bar button or Alt+F4. It
    ''' asks for confirmation and runs dbOpt before the process ends.
    ''' </summary>
    Private Sub Shelf_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim cnfDb As String = Nothing
        Try
            ' The Yes/No question is modal. Its MsgBoxResult is implicitly converted to text when
            ' it is assigned to the String variable cnfDb.
            cnfDb = MsgBox("システムを終了します、よろしいですか", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "終了確認")
            ' MsgBox returns a MsgBoxResult, which is stored here as its number in text. Yes is 6,
            ' so cnfDb holds "6" and CDbl turns it back into a number for the comparison.
            If CDbl(cnfDb) = MsgBoxResult.Yes Then
                ' End stops the process at once after dbOpt succeeds, so no further closing events
                ' run. When dbOpt returns False or something throws, e.Cancel stays False and the
                ' window still closes.
                If dbOpt() Then
                    End
                Else
                    ' errProc always gets a method label first and a message second, the same
                    ' pattern every handler in this class uses.
                    errProc("Shelf_FormClosing", "MDB最適化に失敗しました")
                End If
            Else
                ' Cancelling is the only way the main window stays open after No.
                e.Cancel = True
            End If
        Catch ex As Exception
            ' ex.ToString carries the exception type, message and stack trace into errProc as
            ' plain message text.
            errProc("Shelf_FormClosing", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Start-up order: splash, menu bar, INI check, database check, trial limit, then initial data.
    ''' ExistMDB takes the database path from shelf_sys.ini, so ExistINI must come first. limitSet
    ''' reads and writes MDBLOCK in zk.mdb, so it runs only once that file is found. Without an INI
    ''' file only frmMDBCr is opened.
    ''' </summary>
    Private Sub Shelf_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This read sits before the Try, so a failure inside IniFileRead or filePathName leaves
        ' Load without reaching errProc. strNavi is checked only later, after limitSet and
        ' initDataSet have both succeeded.
        Dim strNavi As String = COMMONMDL.IniFileRead("Shelf", "NAVI", "", COMMONMDL.filePathName(FETCHCLS.GetAppPath, "shelf_sys.ini"))
        ' limitSet fills this through its ByRef parameter with the stored limit text. CDate parses
        ' it below only on the path where limitSet has already run, so it is never parsed while
        ' still Nothing.
        Dim stringlimit As String = Nothing
        Try
            ' A fresh frmStart instance rather than the default one, so the splash has nothing to
            ' do with any later use of that form and is released right after the pause.
            Dim dlg As New frmStart
            dlg.Show()
            ' Refresh paints the splash now. Sleep then blocks the UI thread for 3000 ms with no
            ' message pumping, so without the Refresh the splash could stay blank.
            dlg.Refresh()
            Threading.Thread.Sleep(3000)
            dlg.Close()
            dlg.Dispose()
            ' Brings the main window back to the front once the splash is gone.
            Me.Activate()
            ' FixedSingle gives the main window a border that cannot be dragged to resize it.
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            Me.Text = "Shelf Neo"
            ' toolMenu builds the whole menu bar and ends by calling menuEnabled. The top-level
            ' items therefore already reflect the INI and database state before the checks below
            ' run.
            If toolMenu() Then
                ' ExistINI only tests that shelf_sys.ini is present in the application folder. It
                ' does not read the file or check its contents.
                If ExistINI() Then
                    ' Reached when shelf_sys.ini exists but no zk.mdb sits at the PATH it names.
                    ' The user is warned and then offered the database creation window instead of
                    ' the trial check.
                    If Not ExistMDB() Then
                        MsgBox("設定済みパスにデータベースが存在しません", MsgBoxStyle.Exclamation, "データベース確認")
                        ' frmMDBCr is used through its default instance. Calls from here and from
                        ' menuMDBCr_Click therefore show the same window while it is still open.
                        With frmMDBCr
                            .MdiParent = Me
                            .Show()
                        End With
                        ' Show does not wait for the user, so this test sees the disk as it is
                        ' right after the creation window appears. When zk.mdb is found,
                        ' menuEnabled re-evaluates the top-level menus.
                        If ExistMDB() Then
                            Call menuEnabled()
                            Exit Sub
                        End If
                    ElseIf limitSet(stringlimit) Then
                        ' Called only after the trial check has passed without an exception. A
                        ' False result is reported through errProc, and frmMenu is then not shown
                        ' at all.
                        If FETCHCLS.initDataSet() Then
                            ' Only the exact text "On" shows frmMenu; any other value leaves it
                            ' closed.
                            If strNavi = "On" Then
                                ' frmMenu is attached as an MDI child of the main form before its
                                ' Enabled state is decided and before it is shown.
                                With frmMenu
                                    .MdiParent = Me
                                    ' Same limit as in limitSet with the opposite comparison, so
                                    ' on the last day frmMenu stays usable. blnPassRet is read
                                    ' only after limitSet's modal login dialog has closed.
                                    If Date.Today > CDate(stringlimit) Then
                                        If Not COMMONMDL.blnPassRet Then
                                            ' Past the limit and without blnPassRet set, frmMenu
                                            ' still appears but accepts no input.
                                            .Enabled = False
                                        Else
                                            .Enabled = True
                                        End If
                                    End If
                                    ' Reached on every NAVI=On path, whether or not Enabled was
                                    ' changed above. Within the trial, Enabled is left at whatever
                                    ' frmMenu already had.
                                    .Show()
                                End With
                            End If
                        Else
                            Call errProc("Shelf_Load", "初期設定読み込みに失敗しました。")
                        End If
                    Else
                        Call errProc("Shelf_Load", "利用期限設定に失敗しました。")
                    End If
                Else
                    ' Without shelf_sys.ini nothing else is checked and no trial logic runs; only
                    ' the database creation window opens. menuEnabled inside toolMenu has already
                    ' disabled items 0 to 7 on this path.
                    With frmMDBCr
                        .MdiParent = Me
                        .Show()
                    End With
                End If
            Else
                Call errProc("Shelf_Load", "toolBar初期設定に失敗しました。")
            End If
        Catch ex As Exception
            ' Exceptions from the splash, from toolMenu (which rethrows), from the file checks,
            ' from limitSet or from initDataSet all end here, and Load stops without running
            ' further steps.
            errProc("Shelf_Load", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each menu handler opens its window as an MDI child of this form. Any exception goes to
    ''' errProc with the handler's label instead of escaping the click.
    ''' </summary>
    Private Sub menuTkImp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Wired in toolMenu to the 取引先インポート item under ファイル > インポート. As a default-instance
            ' form, once the user closes it the next access hands out a new instance.
            With frmImportFT10
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-frmTkImp_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuSyImp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Wired in toolMenu to 商品インポート under ファイル > インポート.
            With frmImportFS30
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-frmSyImp_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuDenImp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Wired in toolMenu to 伝票データインポート under ファイル > インポート.
            With frmimportData
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-frmDenImp_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuBackUp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Opened from ファイル > バックアップ. Backup itself happens inside frmDbBack.
            With frmDbBack
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-frmmenuBackUp_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuMdbOpt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Only shows the optimisation window. dbOpt is called directly only by the two exit
            ' paths, Shelf_FormClosing and menuEnd_Click.
            With frmDbOpt
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-frmMenuOpt_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Bound to ファイル &gt; 終了. It runs the same confirm-and-dbOpt sequence as Shelf_FormClosing, but
    ''' there is no FormClosingEventArgs to cancel here.
    ''' </summary>
    Private Sub menuEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cnfDb As String = Nothing
        Try
            ' As in Shelf_FormClosing, the MsgBoxResult is stored as text and turned back into a
            ' number on the next line.
            cnfDb = MsgBox("システムを終了します、よろしいですか", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "終了確認")
            ' Same exit path as FormClosing. End ends the process before FormClosing can run, so
            ' the question is asked only once. When dbOpt fails, the application stays open.
            If CDbl(cnfDb) = MsgBoxResult.Yes Then
                If dbOpt() Then
                    End
                Else
                    errProc("Shelf-menuEnd_Click", "MDB最適化に失敗しました")
                End If
            Else
                ' Answering No simply returns. There is no close in progress, so nothing needs to
                ' be cancelled.
                Exit Sub
            End If
        Catch ex As Exception
            errProc("Shelf-menuEnd_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuInpDen_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to the top-level 伝票入力 item. It has no drop-down, so clicking it opens this
            ' window directly.
            With frmInpDen
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuInpDen_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuInpPrt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 日報 > 仕入日報.
            With frmNpShiire
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuInpPrt_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuPickPrt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 日報 > 出荷指示書.
            With frmPick
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuPick_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuShiShime_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 締日処理 > 支払予定表, the only entry in that drop-down.
            With frmShiharai
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuShiShime_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuKaikakeKanri_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 仕入管理 > 買掛管理表, the item held in menuShiKaimoto.
            With frmKaikake
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuKaikakeKanri_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuKaimoto_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 仕入管理 > 仕入先元帳, the item held in menuKaikake.
            With frmshMoto
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuKaMoto_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuKaikakeSy_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 仕入管理 > 商品管理.
            With frmshSyohin
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuKaikakeSy_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuTgIn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 仕入管理 > 手形期日入力.
            With frmTegINP
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuTgIn_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuTgRep_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 仕入管理 > 手形一覧表.
            With frmTegPRT
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuTgRep_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuTana_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to the top-level 棚卸管理 item. Like 伝票入力, it has no drop-down and opens this
            ' window when clicked.
            With frmTana
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuTanaIn_Click", ex.ToString)
        End Try
    End Sub


    Private Sub menuZaikoRep_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 在庫管理 > 在庫月報.
            With frmZaiko
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuZaikoRep_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuZaikoRepMei_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 在庫管理 > 入出庫台帳.
            With frmZaikoMei
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuZaikoRepMei_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuMT00_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 台帳管理 > 基本設定.
            With frmMT00
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuMT00_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuMT40_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 台帳管理 > 分類設定.
            With frmMT40
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuMT40_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuMT42_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 台帳管理 > 締日設定.
            With frmMT42
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuMT42_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuMT49_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 台帳管理 > 棚番設定.
            With frmMT49
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuMT49_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuMT30_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 台帳管理 > 商品設定.
            With frmMT30
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuMT30_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuMT10_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 台帳管理 > 取引先設定.
            With frmMT10
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuMT10_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuMT48_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 台帳管理 > 備考設定.
            With frmMT48
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuMT48_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuMTBANK_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to 台帳管理 > 銀行設定.
            With frmMTBANK
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuMTBANK_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' frmhelpWeb is shared by all help entries; each entry sets its own title and page before
    ''' showing it.
    ''' </summary>
    Private Sub menuHelpZen_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to ヘルプ > ヘルプ > 全体. Caption and page are set before Show, so a help window that
            ' is already open switches caption and page in place instead of opening a second one.
            With frmhelpWeb
                .Text = "システム全体"
                ' Navigate only starts loading, asynchronously. Show below does not wait for the
                ' page to finish.
                .WebBrowser.Navigate(New Uri("http://help.example/"))
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpZen_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpDbCr_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            With frmhelpWeb
                ' Same pattern as the other help entries. Between handlers only the caption text
                ' and the page passed to Navigate change.
                .Text = "データベース作成"
                .WebBrowser.Navigate(New Uri("http://help.example/archives/4631899.html"))
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpDbCr_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpImp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            With frmhelpWeb
                .Text = "インポート"
                .WebBrowser.Navigate(New Uri("http://help.example/archives/4634035.html"))
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpImp_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpBack_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            With frmhelpWeb
                .Text = "バックアップ"
                .WebBrowser.Navigate(New Uri("http://help.example/archives/4634152.html"))
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpBack_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpOpt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            With frmhelpWeb
                .Text = "最適化"
                .WebBrowser.Navigate(New Uri("http://help.example/archives/4634199.html"))
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpOpt_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpInp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            With frmhelpWeb
                .Text = "伝票入力"
                .WebBrowser.Navigate(New Uri("http://help.example/archives/4656681.html"))
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpInp_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpMnt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            With frmhelpWeb
                .Text = "入力モニタ"
                .WebBrowser.Navigate(New Uri("http://help.example/archives/4657255.html"))
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpMnt_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpShiSei_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            With frmhelpWeb
                .Text = "支払予定表"
                .WebBrowser.Navigate(New Uri("http://help.example/archives/4657932.html"))
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpShiSei_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpKaikake_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            With frmhelpWeb
                .Text = "買掛管理"
                .WebBrowser.Navigate(New Uri("http://help.example/archives/4659638.html"))
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpKaikake_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpTana_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            With frmhelpWeb
                .Text = "棚卸管理"
                .WebBrowser.Navigate(New Uri("http://help.example/archives/4660251.html"))
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpTana_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpGp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            With frmhelpWeb
                .Text = "在庫月報"
                .WebBrowser.Navigate(New Uri("http://help.example/archives/4660611.html"))
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpGp_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpMei_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            With frmhelpWeb
                .Text = "入出庫台帳"
                .WebBrowser.Navigate(New Uri("http://help.example/archives/4660649.html"))
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpMei_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpDa_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            With frmhelpWeb
                .Text = "台帳管理"
                .WebBrowser.Navigate(New Uri("http://help.example/archives/4634727.html"))
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpDa_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpLogIn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Two separate tests decide whether login is offered: the menu state when shelf_sys.ini
        ' exists, and the stored limit date when it does not.
        Try
            ' Dir returns an empty string when the file is absent, and in Visual Basic an empty
            ' string equals Nothing. This branch therefore means shelf_sys.ini exists.
            If Dir(FETCHCLS.GetAppPath & "\shelf_sys.ini") <> Nothing Then
                ' An enabled menu 0 is taken to mean already logged in or still inside the trial,
                ' because menuEnabled and limitSet always enable 0 to 7 together.
                If MenuStrip.Items(0).Enabled Then
                    ' Informational only. No state is changed and no dialog opens.
                    MsgBox("ログイン済みまたは不要です。", MsgBoxStyle.Information, "Shelf")
                Else
                    ' ShowDialog blocks this click until the login window closes.
                    frmlogIn.ShowDialog()
                End If
            Else
                ' Without an INI file the limit is read straight from the database. A login is
                ' offered only when the limit is strictly before today.
                If CDate(FETCHCLS.fetchMDB()) < Date.Today Then
                    ' Also modal. Here the decision rests only on the date returned by fetchMDB,
                    ' not on the menu state.
                    frmlogIn.ShowDialog()
                Else
                    MsgBox("使用期間中はログイン不要です。", MsgBoxStyle.Information, "Shelf")
                End If
            End If
        Catch ex As Exception
            errProc("Shelf-menuHelpLogIn_Click", ex.ToString)
        End Try
    End Sub
    
    Private Sub menuHelpVer_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to ヘルプ > バージョン.
            With frmVer
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpVer_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpMail_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to ヘルプ > メール問合せ.
            With frmMailSend
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpMail_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpShortCut_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Late-bound object from Windows Script Host. The properties set below are resolved at run
        ' time, so a misspelled member fails only when the item is clicked.
        Dim objShell = CreateObject("WScript.Shell")
        ' Receives the desktop folder path. It is used both as the place where the link is saved
        ' and as the link's working directory.
        Dim strFolder As String = Nothing
        ' Only a placeholder; CreateShortcut's result replaces it below.
        Dim objShortCut = New Object
        Dim ret As String = Nothing
        ret = Nothing

        Try
            ' As with the exit confirmation, the MsgBoxResult is stored as text and converted back
            ' with CDbl for the comparison.
            ret = MsgBox("デスクトップにショートカットを作成します", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Shelf")
            If CDbl(ret) = MsgBoxResult.Yes Then
                ' DesktopDirectory is the current user's physical desktop folder on disk.
                strFolder = System.Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory)
                ' WScript.Shell saves shortcuts only under a .lnk or .url name. An existing
                ' Shelf.lnk on the desktop is opened and then overwritten by Save.
                objShortCut = objShell.CreateShortcut(strFolder + "\Shelf.lnk")
                With objShortCut
                    ' Target is the full path of the running executable, so the link points
                    ' wherever the program was started from this time.
                    .TargetPath = Application.ExecutablePath
                    .Description = "在庫管理Shelf"
                    ' ",0" selects the first icon resource in the executable.
                    .Iconlocation = Application.ExecutablePath + ",0"
                    ' A program started from this link runs with the desktop as its current
                    ' directory. Relative paths, such as the \zk.mdb fallback in ExistMDB, then
                    ' resolve against the desktop's drive.
                    .WorkingDirectory = strFolder
                    ' Save writes the .lnk file. CreateShortcut alone puts nothing on disk.
                    .Save()
                End With
                ' Drops the reference to the shortcut COM object. objShell is still held until the
                ' method ends.
                objShortCut = Nothing
            End If
        Catch ex As Exception
            errProc("Shelf-menuShortCut_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpProperty_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to ヘルプ > プロパティ.
            With frmProperty
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuHelpProperty_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuHelpNAVI_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' NAVI is read on every click, so a change in shelf_sys.ini applies without restarting.
        Dim strNavi As String = COMMONMDL.IniFileRead("Shelf", "NAVI", "", COMMONMDL.filePathName(FETCHCLS.GetAppPath, "shelf_sys.ini"))
        Try
            ' Same exact match on "On" as in Shelf_Load. Unlike there, frmMenu's Enabled state is
            ' not changed on this path.
            If strNavi = "On" Then
                With frmMenu
                    .MdiParent = Me
                    .Show()
                End With
            Else
                ' Any NAVI value other than "On" leads to this notice instead of the navigation
                ' window.
                MsgBox("業務メニュー表示設定が無効になっています", MsgBoxStyle.Exclamation, "Shelf")
            End If
        Catch ex As Exception
            errProc("Shelf-menuHelpNAVI_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuMDBCr_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to データベース > 新規作成. This is the same window Shelf_Load opens when the INI file
            ' or the database is missing.
            With frmMDBCr
                .MdiParent = Me
                .Show()
            End With
        Catch ex As Exception
            errProc("Shelf-menuMDBCr_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuMDBImp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Bound to データベース > インポート. Show returns at once, so the check below runs while the
            ' import window is still open.
            With frmMDBImp
                .MdiParent = Me
                .Show()
            End With
            ' Re-enables the business menus when zk.mdb is present under the configured path.
            If ExistMDB() Then
                Call menuEnabled()
                Exit Sub
            End If
        Catch ex As Exception
            errProc("Shelf-menuMDBImp_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuWinCascade_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Cascade stacks the open MDI children of this form diagonally, each slightly offset
            ' from the one before.
            Call LayoutMdi(System.Windows.Forms.MdiLayout.Cascade)
        Catch ex As Exception
            errProc("Shelf-MenuWinCascade_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuWinHorizontal_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' TileHorizontal places the MDI children one above another, which matches the 上下
            ' wording of its menu text.
            Call LayoutMdi(System.Windows.Forms.MdiLayout.TileHorizontal)
        Catch ex As Exception
            errProc("Shelf-MenuWinHorizontal_Click", ex.ToString)
        End Try
    End Sub
    Private Sub menuWinVertical_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' TileVertical places the MDI children side by side, matching the 左右 wording.
            Call LayoutMdi(System.Windows.Forms.MdiLayout.TileVertical)
        Catch ex As Exception
            errProc("Shelf-MenuWinVertical_Click", ex.ToString)
        End Try
    End Sub

    Private Sub menuWinAllClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' MdiChildren returns an array copy, so closing children inside the loop does not change
        ' the set being iterated.
        Dim clsFrmList As Form() = Me.MdiChildren
        Dim clsFrm As Form
        Try
            ' An exception from one child ends the loop, so children later in the snapshot stay
            ' open.
            For Each clsFrm In clsFrmList
                ' Close runs each child's own closing events. Dispose then releases the child
                ' whether or not those events cancelled the close.
                clsFrm.Close()
                clsFrm.Dispose()
            Next
        Catch ex As Exception
            errProc("Shelf-MenuWinAllClose_Click", ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the whole menu bar in code. The order of the MenuStrip.Items.Add calls fixes the
    ''' indexes that menuEnabled, limitSet and menuHelpLogIn_Click rely on, so inserting or moving a
    ''' top-level menu shifts them. Returns True or rethrows; it never returns False.
    ''' </summary>
    Private Function toolMenu() As Boolean
        Try
            ' Top-level ファイル item. Like every item that only holds a drop-down, it gets no Click
            ' handler below.
            Dim menuFile As New ToolStripMenuItem
            With menuFile
                ' The character after & becomes the underlined access key; here Alt+F opens this
                ' menu.
                .Text = "ファイル(&F)"
            End With
            Dim menuFileImp As New ToolStripMenuItem
            With menuFileImp
                .Text = "インポート(&I)"
            End With
            Dim menuFileImpSY As New ToolStripMenuItem
            With menuFileImpSY
                .Text = "商品インポート(&P)"
                ' Adding Keys.Control to Keys.P combines the modifier flag and the key code into a
                ' single Keys value for Ctrl+P.
                .ShortcutKeys = Keys.Control + Keys.P
            End With
            ' Items appear in a drop-down in the order they are added, so this item is listed
            ' first under インポート.
            menuFileImp.DropDownItems.Add(menuFileImpSY)

            Dim menuFileImpTK As New ToolStripMenuItem
            With menuFileImpTK
                .Text = "取引先インポート(&T)"
                .ShortcutKeys = Keys.Control + Keys.T
            End With
            menuFileImp.DropDownItems.Add(menuFileImpTK)

            Dim menuFileImpDEN As New ToolStripMenuItem
            With menuFileImpDEN
                .Text = "伝票データインポート(&D)"
            End With
            menuFileImp.DropDownItems.Add(menuFileImpDEN)
            ' The インポート submenu is placed first under ファイル, above バックアップ, 最適化 and 終了.
            menuFile.DropDownItems.Add(menuFileImp)

            Dim menuFileBack As New ToolStripMenuItem
            With menuFileBack
                .Text = "バックアップ(&B)"
                .ShortcutKeys = Keys.Control + Keys.B
            End With
            menuFile.DropDownItems.Add(menuFileBack)

            Dim menuFileMdbOpt As New ToolStripMenuItem
            With menuFileMdbOpt
                .Text = "データベース最適化(&O)"
                .ShortcutKeys = Keys.Control + Keys.O
            End With
            menuFile.DropDownItems.Add(menuFileMdbOpt)

            Dim menuFileEnd As New ToolStripMenuItem
            With menuFileEnd
                .Text = "終了(&X)"
                ' Keys.None leaves 終了 without a keyboard shortcut; it is reached through the menu
                ' or its access key.
                .ShortcutKeys = Keys.None
            End With
            menuFile.DropDownItems.Add(menuFileEnd)
            ' First top-level item, Items(0) when the strip starts empty. Every later Items.Add
            ' takes the next index.
            MenuStrip.Items.Add(menuFile)

            Dim menuDen As New ToolStripMenuItem
            With menuDen
                .Text = "伝票入力(&I)"
                .ShortcutKeys = Keys.Control + Keys.I
            End With
            ' Items(1). A top-level item with no drop-down, whose Click opens frmInpDen directly.
            MenuStrip.Items.Add(menuDen)

            Dim menuNp As New ToolStripMenuItem
            With menuNp
                .Text = "日報(&N)"
                .ShortcutKeys = Keys.Control + Keys.N
            End With

            Dim menuNpShiire As New ToolStripMenuItem
            With menuNpShiire
                .Text = "仕入日報(&P)"
                .ShortcutKeys = Keys.Control + Keys.P
            End With
            menuNp.DropDownItems.Add(menuNpShiire)
            ' A separator only draws a divider line between 仕入日報 and 出荷指示書 and never gets a
            ' handler.
            Dim menuNpShime As New ToolStripSeparator
            menuNp.DropDownItems.Add(menuNpShime)

            Dim menuNpSyIkan As New ToolStripMenuItem
            With menuNpSyIkan
                .Text = "出荷指示書(&S)"
                .ShortcutKeys = Keys.Control + Keys.S
            End With

            menuNp.DropDownItems.Add(menuNpSyIkan)
            ' Items(2), the 日報 menu.
            MenuStrip.Items.Add(menuNp)

            Dim menuShiShime As New ToolStripMenuItem
            With menuShiShime
                .Text = "締日処理(&S)"
                .ShortcutKeys = Keys.Control + Keys.T
            End With
            Dim menuShiHa As New ToolStripMenuItem
            With menuShiHa
                .Text = "支払予定表(&H)"
                .ShortcutKeys = Keys.Control + Keys.S
            End With
            menuShiShime.DropDownItems.Add(menuShiHa)
            ' Items(3), the 締日処理 menu with its single 支払予定表 entry.
            MenuStrip.Items.Add(menuShiShime)

            '仕入管理
            Dim menuShiKanri As New ToolStripMenuItem
            With menuShiKanri
                .Text = "仕入管理(&K)"
                .ShortcutKeys = Keys.Control + Keys.K
            End With
            Dim menuShiKaimoto As New ToolStripMenuItem
            With menuShiKaimoto
                .Text = "買掛管理表(&K)"
                .ShortcutKeys = Keys.Control + Keys.K
            End With
            menuShiKanri.DropDownItems.Add(menuShiKaimoto)

            Dim menuKaikake As New ToolStripMenuItem
            With menuKaikake
                .Text = "仕入先元帳(&M)"
                .ShortcutKeys = Keys.Control + Keys.M
            End With
            menuShiKanri.DropDownItems.Add(menuKaikake)

            Dim menuKaSyohin As New ToolStripMenuItem
            With menuKaSyohin
                .Text = "商品管理(&S)"
                .ShortcutKeys = Keys.Control + Keys.S
            End With
            menuShiKanri.DropDownItems.Add(menuKaSyohin)

            Dim menuKaMeiSep As New ToolStripSeparator
            ' Separates the 仕入先 and 商品 entries above from the two 手形 entries below.
            menuShiKanri.DropDownItems.Add(menuKaMeiSep)

            Dim menuKaTegIn As New ToolStripMenuItem
            With menuKaTegIn
                .Text = "手形期日入力(&I)"
                .ShortcutKeys = Keys.Control + Keys.I
            End With
            menuShiKanri.DropDownItems.Add(menuKaTegIn)

            Dim menuKaTegRep As New ToolStripMenuItem
            With menuKaTegRep
                .Text = "手形一覧表(&P)"
                .ShortcutKeys = Keys.Control + Keys.P
            End With
            menuShiKanri.DropDownItems.Add(menuKaTegRep)

            ' Items(4), the 仕入管理 menu with five entries and one separator.
            MenuStrip.Items.Add(menuShiKanri)

            Dim menuTana As New ToolStripMenuItem
            With menuTana
                .Text = "棚卸管理(&T)"
                .ShortcutKeys = Keys.Control + Keys.T
            End With

            ' Items(5). A top-level item clicked directly, with no drop-down.
            MenuStrip.Items.Add(menuTana)

            Dim menuZaiko As New ToolStripMenuItem
            With menuZaiko
                .Text = "在庫管理(&Z)"
                .ShortcutKeys = Keys.Control + Keys.Z
            End With

            Dim menuZaikoMonthlyRep As New ToolStripMenuItem
            With menuZaikoMonthlyRep
                .Text = "在庫月報(&G)"
                .ShortcutKeys = Keys.Control + Keys.G
            End With

            menuZaiko.DropDownItems.Add(menuZaikoMonthlyRep)

            Dim menuZaikoMei As New ToolStripMenuItem
            With menuZaikoMei
                .Text = "入出庫台帳(&M)"
                .ShortcutKeys = Keys.Control + Keys.M
            End With
            menuZaiko.DropDownItems.Add(menuZaikoMei)

            ' Items(6), the 在庫管理 menu.
            MenuStrip.Items.Add(menuZaiko)

            Dim menuMT As New ToolStripMenuItem
            With menuMT
                .Text = "台帳管理(&D)"
                .ShortcutKeys = Keys.Control + Keys.D
            End With

            Dim menuMTKihon As New ToolStripMenuItem
            With menuMTKihon
                .Text = "基本設定(&K)"
                .ShortcutKeys = Keys.Control + Keys.K
            End With

            menuMT.DropDownItems.Add(menuMTKihon)

            Dim menuMTBRUI As New ToolStripMenuItem
            With menuMTBRUI
                .Text = "分類設定(&C)"
                .ShortcutKeys = Keys.None
            End With

            menuMT.DropDownItems.Add(menuMTBRUI)

            Dim menuMTSHIME As New ToolStripMenuItem
            With menuMTSHIME
                .Text = "締日設定(&M)"
                .ShortcutKeys = Keys.Control + Keys.M
            End With

            menuMT.DropDownItems.Add(menuMTSHIME)

            Dim menuMTTANA As New ToolStripMenuItem
            With menuMTTANA
                .Text = "棚番設定(&T)"
                .ShortcutKeys = Keys.Control + Keys.T
            End With

            menuMT.DropDownItems.Add(menuMTTANA)

            Dim menuMTSep1 As New ToolStripSeparator
            ' Divider between the four basic settings and the 商品 and 取引先 entries.
            menuMT.DropDownItems.Add(menuMTSep1)

            Dim menuMTShohin As New ToolStripMenuItem
            With menuMTShohin
                .Text = "商品設定(&S)"
                .ShortcutKeys = Keys.Control + Keys.S
            End With

            menuMT.DropDownItems.Add(menuMTShohin)

            Dim menuMTTorih As New ToolStripMenuItem
            With menuMTTorih
                .Text = "取引先設定(&P)"
                .ShortcutKeys = Keys.Control + Keys.P
            End With

            menuMT.DropDownItems.Add(menuMTTorih)

            Dim menuMTSep2 As New ToolStripSeparator
            ' Divider before the 備考 and 銀行 entries.
            menuMT.DropDownItems.Add(menuMTSep2)

            Dim menuMTBIKR As New ToolStripMenuItem
            With menuMTBIKR
                .Text = "備考設定(&R)"
                .ShortcutKeys = Keys.Control + Keys.R
            End With

            menuMT.DropDownItems.Add(menuMTBIKR)

            Dim menuMTBANK As New ToolStripMenuItem
            With menuMTBANK
                .Text = "銀行設定(&B)"
                .ShortcutKeys = Keys.Control + Keys.B
            End With

            menuMT.DropDownItems.Add(menuMTBANK)
            
            ' Items(7), the last of the business menus that menuEnabled and limitSet switch on
            ' together.
            MenuStrip.Items.Add(menuMT)

            Dim menuMDB As New ToolStripMenuItem
            With menuMDB
                .Text = "データベース(&A)"
                .ShortcutKeys = Keys.Control + Keys.A
            End With

            Dim menuMDBCr As New ToolStripMenuItem
            With menuMDBCr
                .Text = "新規作成(&N)"
                .ShortcutKeys = Keys.Control + Keys.M
            End With
            menuMDB.DropDownItems.Add(menuMDBCr)

            Dim menuMDBImp As New ToolStripMenuItem
            With menuMDBImp
                .Text = "インポート(&I)"
                .ShortcutKeys = Keys.Control + Keys.I
            End With
            menuMDB.DropDownItems.Add(menuMDBImp)

            ' Items(8), データベース. menuEnabled disables it once both shelf_sys.ini and zk.mdb exist.
            MenuStrip.Items.Add(menuMDB)

            Dim menuHelp As New ToolStripMenuItem
            With menuHelp
                .Text = "ヘルプ(&H)"
                .ShortcutKeys = Keys.Control + Keys.H
            End With

            ' An intermediate submenu that groups the help pages. It only opens its own drop-down
            ' and has no handler.
            Dim menuHelpAD As New ToolStripMenuItem
            With menuHelpAD
                .Text = "ヘルプ(&A)"
            End With

            Dim menuHelpZen As New ToolStripMenuItem
            With menuHelpZen
                .Text = "全体(&Z)"
                .ShortcutKeys = Keys.Control + Keys.Z
            End With
            menuHelpAD.DropDownItems.Add(menuHelpZen)
            Dim menuHelpDbCr As New ToolStripMenuItem
            With menuHelpDbCr
                .Text = "データベース作成(&C)"
                .ShortcutKeys = Keys.None
            End With
            menuHelpAD.DropDownItems.Add(menuHelpDbCr)
            Dim menuHelpImp As New ToolStripMenuItem
            With menuHelpImp
                .Text = "インポート処理(&I)"
                .ShortcutKeys = Keys.Control + Keys.I
            End With
            menuHelpAD.DropDownItems.Add(menuHelpImp)
            Dim menuHelpBack As New ToolStripMenuItem
            With menuHelpBack
                .Text = "バックアップ処理(&B)"
                .ShortcutKeys = Keys.Control + Keys.B
            End With
            menuHelpAD.DropDownItems.Add(menuHelpBack)
            Dim menuHelpOpt As New ToolStripMenuItem
            With menuHelpOpt
                .Text = "DB最適化処理(&O)"
                .ShortcutKeys = Keys.Control + Keys.O
            End With
            menuHelpAD.DropDownItems.Add(menuHelpOpt)
            Dim menuHelpInp As New ToolStripMenuItem
            With menuHelpInp
                .Text = "伝票入力(&E)"
                .ShortcutKeys = Keys.Control + Keys.E
            End With
            menuHelpAD.DropDownItems.Add(menuHelpInp)
            Dim menuHelpMnt As New ToolStripMenuItem
            With menuHelpMnt
                .Text = "日報(&M)"
                .ShortcutKeys = Keys.Control + Keys.M
            End With
            menuHelpAD.DropDownItems.Add(menuHelpMnt)
            Dim menuHelpShiSei As New ToolStripMenuItem
            With menuHelpShiSei
                .Text = "締日処理(&H)"
                .ShortcutKeys = Keys.Control + Keys.H
            End With
            menuHelpAD.DropDownItems.Add(menuHelpShiSei)
            Dim menuHelpKaikake As New ToolStripMenuItem
            With menuHelpKaikake
                .Text = "仕入管理(&S)"
                .ShortcutKeys = Keys.Control + Keys.S
            End With
            menuHelpAD.DropDownItems.Add(menuHelpKaikake)
            Dim menuHelpTana As New ToolStripMenuItem
            With menuHelpTana
                .Text = "棚卸管理(&T)"
                .ShortcutKeys = Keys.Control + Keys.T
            End With
            menuHelpAD.DropDownItems.Add(menuHelpTana)
            Dim menuHelpGp As New ToolStripMenuItem
            With menuHelpGp
                .Text = "在庫月報(&G)"
                .ShortcutKeys = Keys.Control + Keys.G
            End With
            menuHelpAD.DropDownItems.Add(menuHelpGp)
            Dim menuHelpMei As New ToolStripMenuItem
            With menuHelpMei
                .Text = "入出庫台帳(&M)"
                .ShortcutKeys = Keys.Control + Keys.M
            End With
            menuHelpAD.DropDownItems.Add(menuHelpMei)
            Dim menuHelpDa As New ToolStripMenuItem
            With menuHelpDa
                .Text = "台帳管理(&D)"
                .ShortcutKeys = Keys.Control + Keys.D
            End With
            menuHelpAD.DropDownItems.Add(menuHelpDa)
            ' The help-page submenu is the first entry under ヘルプ, ahead of ログイン and the window
            ' commands.
            menuHelp.DropDownItems.Add(menuHelpAD)

            Dim menuHelpLogIn As New ToolStripMenuItem
            With menuHelpLogIn
                .Text = "ログイン(&L)"
                .ShortcutKeys = Keys.Control + Keys.L
            End With
            ' ログイン stays reachable because its parent Items(9) is never disabled by menuEnabled.
            menuHelp.DropDownItems.Add(menuHelpLogIn)

            ' ウィンドウ submenu that groups the MDI layout commands and the close-all command.
            Dim menuHelpWindows As New ToolStripMenuItem
            With menuHelpWindows
                .Text = "ウィンドウ(&W)"
            End With
            Dim menuWinCascade As New ToolStripMenuItem
            With menuWinCascade
                .Text = "ウィンドウを重ねる(&C)"
                .ShortcutKeys = Keys.None
            End With
            menuHelpWindows.DropDownItems.Add(menuWinCascade)
            Dim menuWinHorizontal As New ToolStripMenuItem
            With menuWinHorizontal
                .Text = "ウィンドウを上下に並べる(&H)"
                .ShortcutKeys = Keys.Control + Keys.H
            End With
            menuHelpWindows.DropDownItems.Add(menuWinHorizontal)
            Dim menuWinVertical As New ToolStripMenuItem
            With menuWinVertical
                .Text = "ウィンドウを左右に並べる(&V)"
                .ShortcutKeys = Keys.None
            End With
            menuHelpWindows.DropDownItems.Add(menuWinVertical)
            Dim menuWinAllClose As New ToolStripMenuItem
            With menuWinAllClose
                .Text = "全てのウィンドウを閉じる(&X)"
                .ShortcutKeys = Keys.None
            End With
            menuHelpWindows.DropDownItems.Add(menuWinAllClose)

            menuHelp.DropDownItems.Add(menuHelpWindows)


            Dim menuHelpMail As New ToolStripMenuItem
            With menuHelpMail
                .Text = "メール問合せ(&M)"
                .ShortcutKeys = Keys.Control + Keys.M
            End With
            menuHelp.DropDownItems.Add(menuHelpMail)

            Dim menuHelpShortCut As New ToolStripMenuItem
            With menuHelpShortCut
                .Text = "ショートカット(&S)"
                .ShortcutKeys = Keys.Control + Keys.S
            End With
            menuHelp.DropDownItems.Add(menuHelpShortCut)

            Dim menuHelpVer As New ToolStripMenuItem
            With menuHelpVer
                .Text = "バージョン(&V)"
                .ShortcutKeys = Keys.None
            End With
            menuHelp.DropDownItems.Add(menuHelpVer)

            Dim menuHelpProperty As New ToolStripMenuItem
            With menuHelpProperty
                .Text = "プロパティ(&P)"
                .ShortcutKeys = Keys.Control + Keys.P
            End With
            menuHelp.DropDownItems.Add(menuHelpProperty)

            Dim menuHelpNAVI As New ToolStripMenuItem
            With menuHelpNAVI
                .Text = "業務NAVI(&N)"
                .ShortcutKeys = Keys.Control + Keys.N
            End With
            menuHelp.DropDownItems.Add(menuHelpNAVI)

            ' Items(9), the last top-level item. Nothing in this class changes its Enabled state.
            MenuStrip.Items.Add(menuHelp)

            ' The menu items are locals, so these handlers are the only link from each item to its
            ' action.
            AddHandler menuFileImpTK.Click, AddressOf Me.menuTkImp_Click
            AddHandler menuFileImpSY.Click, AddressOf Me.menuSyImp_Click
            AddHandler menuFileImpDEN.Click, AddressOf Me.menuDenImp_Click
            AddHandler menuFileBack.Click, AddressOf Me.menuBackUp_Click
            AddHandler menuFileMdbOpt.Click, AddressOf Me.menuMdbOpt_Click
            AddHandler menuFileEnd.Click, AddressOf Me.menuEnd_Click
            AddHandler menuDen.Click, AddressOf Me.menuInpDen_Click
            AddHandler menuNpShiire.Click, AddressOf Me.menuInpPrt_Click
            AddHandler menuNpSyIkan.Click, AddressOf Me.menuPickPrt_Click
            AddHandler menuShiHa.Click, AddressOf Me.menuShiShime_Click
            AddHandler menuShiKaimoto.Click, AddressOf Me.menuKaikakeKanri_Click
            AddHandler menuKaikake.Click, AddressOf Me.menuKaimoto_Click
            AddHandler menuKaSyohin.Click, AddressOf Me.menuKaikakeSy_Click
            AddHandler menuKaTegIn.Click, AddressOf Me.menuTgIn_Click
            AddHandler menuKaTegRep.Click, AddressOf Me.menuTgRep_Click
            AddHandler menuTana.Click, AddressOf Me.menuTana_Click
            AddHandler menuZaikoMonthlyRep.Click, AddressOf Me.menuZaikoRep_Click
            AddHandler menuZaikoMei.Click, AddressOf Me.menuZaikoRepMei_Click
            AddHandler menuMTKihon.Click, AddressOf Me.menuMT00_Click
            AddHandler menuMTBRUI.Click, AddressOf Me.menuMT40_Click
            AddHandler menuMTSHIME.Click, AddressOf Me.menuMT42_Click
            AddHandler menuMTTANA.Click, AddressOf Me.menuMT49_Click
            AddHandler menuMTShohin.Click, AddressOf Me.menuMT30_Click
            AddHandler menuMTTorih.Click, AddressOf Me.menuMT10_Click
            AddHandler menuMTBIKR.Click, AddressOf Me.menuMT48_Click
            AddHandler menuMTBANK.Click, AddressOf Me.menuMTBANK_Click
            AddHandler menuMDBCr.Click, AddressOf Me.menuMDBCr_Click
            AddHandler menuMDBImp.Click, AddressOf Me.menuMDBImp_Click
            AddHandler menuHelpZen.Click, AddressOf Me.menuHelpZen_Click
            AddHandler menuHelpDbCr.Click, AddressOf Me.menuHelpDbCr_Click
            AddHandler menuHelpImp.Click, AddressOf Me.menuHelpImp_Click
            AddHandler menuHelpBack.Click, AddressOf Me.menuHelpBack_Click
            AddHandler menuHelpOpt.Click, AddressOf Me.menuHelpOpt_Click
            AddHandler menuHelpInp.Click, AddressOf Me.menuHelpInp_Click
            AddHandler menuHelpMnt.Click, AddressOf Me.menuHelpMnt_Click
            AddHandler menuShiHa.Click, AddressOf Me.menuShiShime_Click
            AddHandler menuHelpShiSei.Click, AddressOf Me.menuHelpShiSei_Click
            AddHandler menuHelpKaikake.Click, AddressOf Me.menuHelpKaikake_Click
            AddHandler menuHelpTana.Click, AddressOf Me.menuHelpTana_Click
            AddHandler menuHelpGp.Click, AddressOf Me.menuHelpGp_Click
            AddHandler menuHelpMei.Click, AddressOf Me.menuHelpMei_Click
            AddHandler menuHelpDa.Click, AddressOf Me.menuHelpDa_Click
            AddHandler menuHelpLogIn.Click, AddressOf Me.menuHelpLogIn_Click
            AddHandler menuHelpVer.Click, AddressOf Me.menuHelpVer_Click
            AddHandler menuHelpMail.Click, AddressOf Me.menuHelpMail_Click
            AddHandler menuHelpShortCut.Click, AddressOf Me.menuHelpShortCut_Click
            AddHandler menuHelpProperty.Click, AddressOf Me.menuHelpProperty_Click
            AddHandler menuHelpNAVI.Click, AddressOf Me.menuHelpNAVI_Click
            AddHandler menuWinCascade.Click, AddressOf Me.menuWinCascade_Click
            AddHandler menuWinHorizontal.Click, AddressOf Me.menuWinHorizontal_Click
            AddHandler menuWinVertical.Click, AddressOf Me.menuWinVertical_Click
            AddHandler menuWinAllClose.Click, AddressOf Me.menuWinAllClose_Click


            ' Must run after every top-level item has been added, because menuEnabled indexes
            ' Items up to 8.
            Call menuEnabled()

            ' Assigning to the function name sets the return value. It is reached only after every
            ' handler is wired and menuEnabled has run.
            toolMenu = True
        Catch ex As Exception
            ' Throw without an argument keeps the original stack for the catch in Shelf_Load.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Depends on the top-level order built in toolMenu: indexes 0 to 7 are the business menus, 8
    ''' is データベース and 9 is ヘルプ. When both shelf_sys.ini and zk.mdb exist, 0 to 7 are enabled and 8
    ''' is disabled. Otherwise 0 to 7 are disabled and 8 and 9 are left as they are, so database
    ''' creation and help stay reachable. With fewer than nine items, Items(8) throws.
    ''' </summary>
    Private Sub menuEnabled()
        Dim i As Integer = 0
        Try
            ' And evaluates both operands, so ExistMDB reads the INI even when ExistINI has
            ' already returned False.
            If ExistINI() And ExistMDB() Then
                For i = 0 To 7
                    ' Enabling a top-level item makes its whole drop-down reachable again.
                    MenuStrip.Items(i).Enabled = True
                Next
                MenuStrip.Items(8).Enabled = False
            Else
                For i = 0 To 7
                    ' A disabled top-level item cannot be clicked or opened, so none of its
                    ' drop-down entries can be reached with the mouse.
                    MenuStrip.Items(i).Enabled = False
                Next
            End If
        Catch ex As Exception
            ' Rethrown to toolMenu, which rethrows again, so the error finally reaches the catch
            ' in Shelf_Load.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds one semicolon-separated script. All create table and create index statements come
    ''' first, then the inserts for MDBLOCK, FC00 and FD00, which need their tables to exist.
    ''' Returns False when exeSQL reports failure and rethrows anything else.
    ''' </summary>
    Private Function tbCheck() As Boolean
        Dim i As Integer = 0
        Dim strSql As String = Nothing
        Try
            ' The script begins with MDBLOCK. None of the tables declares a reference to another,
            ' so the create statements do not depend on one another's order.
            strSql = MDBLOCKSQL()
            strSql += fc00SQL()
            strSql += fd00SQL()
            strSql += fs30SQL()
            strSql += fs40SQL()
            strSql += fz41SQL()
            strSql += fs42SQL()
            strSql += ft47SQL()
            strSql += fs48SQL()
            strSql += bankSQL()
            strSql += ft10SQL()
            strSql += fs49SQL()
            strSql += fz50SQL()
            strSql += fz60SQL()
            '初期データ書き込み
            strSql += MDBLOCKINS()
            strSql += fc00INS()
            strSql += fd00INS()

            '実行
            If Not FETCHCLS.exeSQL(strSql, Nothing, Nothing) Then
                ' tbCheck shows no message itself. Reporting a False result is left to its caller.
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' MDBLOCK holds the trial limit as text in LIMIT_Z. limitSet updates only the row whose ID is
    ''' '1', which is the row MDBLOCKINS inserts.
    ''' </summary>
    Private Function MDBLOCKSQL() As String
        Dim strSql As String = Nothing
        '締テーブル生成
        strSql = "create table MDBLOCK("
        ' ID is a single character. MDBLOCKINS stores '1' there, and limitSet matches on that same
        ' value.
        strSql += "ID" & " " & "text(1) not null,"
        strSql += "LIMIT_Z" & " " & "text(10) not null);"
        Return strSql
    End Function
    Private Function fc00SQL() As String
        Dim strSql As String = Nothing
        '全体設定テーブル
        strSql = "create table FC00("
        strSql += "FC00010" & " " & "text(1) not null,"
        ' In Access (Jet) DDL, long is the 4-byte integer type and single the 4-byte
        ' floating-point type.
        strSql += "FC00020" & " " & "long not null,"
        strSql += "FC00030" & " " & "long not null,"
        strSql += "FC00040" & " " & "text(1) not null,"
        strSql += "FC00050" & " " & "text(50) not null,"
        strSql += "FC00060" & " " & "text(1) not null,"
        strSql += "FC00070" & " " & "text(50) not null,"
        strSql += "FC00080" & " " & "text(50) not null,"
        strSql += "FC00090" & " " & "text(50) not null,"
        strSql += "FC00100" & " " & "text(50) not null,"
        strSql += "FC00110" & " " & "text(50) not null,"
        strSql += "FC00120" & " " & "text(50) not null,"
        strSql += "FC00130" & " " & "text(50) not null,"
        strSql += "FC00140" & " " & "text(50) not null,"
        strSql += "FC00150" & " " & "text(50) not null,"
        strSql += "FC00160" & " " & "text(50) not null,"
        strSql += "FC00170" & " " & "text(50) not null,"
        strSql += "FC00180" & " " & "text(50) not null,"
        strSql += "FC00190" & " " & "single not null,"
        strSql += "FC00200" & " " & "text(50) not null,"
        strSql += "FC00210" & " " & "text(50) not null,"
        strSql += "FC00220" & " " & "single not null,"
        strSql += "FC00230" & " " & "single not null,"
        strSql += "FC00240" & " " & "text(50) not null,"
        strSql += "FC00250" & " " & "text(50) not null,"
        strSql += "FC00260" & " " & "single not null,"
        strSql += "FC00270" & " " & "single not null,"
        strSql += "FC00280" & " " & "text(50) not null,"
        strSql += "FC00290" & " " & "text(50) not null,"
        strSql += "FC00300" & " " & "text(50) not null,"
        strSql += "FC00310" & " " & "text(50) not null,"
        ' The last column closes the statement with ");", which separates it from the next table
        ' in the combined script.
        strSql += "FC00320" & " " & "text(50) not null);"
        Return strSql
    End Function
    Private Function fd00SQL() As String
        Dim strSql As String = Nothing
        '総勘定テーブル
        strSql = "create table FD00("
        strSql += "FD00010" & " " & "text(1) not null,"
        strSql += "FD00020" & " " & "long not null,"
        strSql += "FD00030" & " " & "long not null,"
        strSql += "FD00040" & " " & "long not null,"
        strSql += "FD00050" & " " & "long not null);"
        Return strSql
    End Function
    Private Function fs30SQL() As String
        Dim strSql As String = Nothing
        '商品テーブル
        strSql = "create table FS30("
        strSql += "FS30010" & " " & "text(13) not null,"
        strSql += "FS30020" & " " & "text(3) not null,"
        strSql += "FS30030" & " " & "text(50) not null,"
        strSql += "FS30040" & " " & "text(50) not null,"
        strSql += "FS30050" & " " & "text(50) not null,"
        strSql += "FS30060" & " " & "text(50) not null,"
        ' FS30070 and FS30080 are single. FS30090 is declared int, which Jet DDL maps to the same
        ' 4-byte integer type as long.
        strSql += "FS30070" & " " & "single not null,"
        strSql += "FS30080" & " " & "single not null,"
        strSql += "FS30090" & " " & "int not null,"
        strSql += "FS30100" & " " & "text(50) not null,"
        strSql += "FS30110" & " " & "text(50) not null,"
        strSql += "FS30120" & " " & "text(50) not null,"
        strSql += "FS30130" & " " & "text(50) not null);"
        ' Primary key on the 13-character FS30010, so a second row with the same value is
        ' rejected. FS30020 is text(3), the same width as the keys of FS40 and FZ41.
        strSql += "create unique index FS30IX1 on FS30(FS30010) with primary;"
        Return strSql
    End Function
    Private Function fs40SQL() As String
        Dim strSql As String = Nothing
        '商品分類
        strSql = "create table FS40("
        strSql += "FS40010" & " " & "text(3) not null,"
        strSql += "FS40020" & " " & "text(50) not null);"
        strSql += "create unique index FS40IX1 on FS40(FS40010) with primary;"
        Return strSql
    End Function
    Private Function ft47SQL() As String
        Dim strSql As String = Nothing
        '取引先商品破棄
        strSql = "create table FT47("
        strSql += "FT47010" & " " & "text(13) not null,"
        strSql += "FT47020" & " " & "text(13) not null,"
        strSql += "FT47030" & " " & "text(3) not null,"
        strSql += "FT47040" & " " & "single not null,"
        strSql += "FT47050" & " " & "text(50) not null);"
        ' Two-column primary key: the same FT47010 may appear once per FT47020. Both are text(13),
        ' like FS30010.
        strSql += "create unique index FT47IX1 on FT47(FT47010,FT47020) with primary;"
        Return strSql
    End Function
    Private Function fz41SQL() As String
        Dim strSql As String = Nothing
        '商品分類
        strSql = "create table FZ41("
        strSql += "FZ41010" & " " & "text(3) not null,"
        strSql += "FZ41020" & " " & "text(50) not null);"
        strSql += "create unique index FZ41IX1 on FZ41(FZ41010) with primary;"
        Return strSql
    End Function
    Private Function fs42SQL() As String
        Dim strSql As String = Nothing
        '商品備考
        strSql = "create table FS42("
        strSql += "FS42010" & " " & "text(50) not null);"
        strSql += "create unique index FS42IX1 on FS42(FS42010) with primary;"
        Return strSql
    End Function
    Private Function fs48SQL() As String
        Dim strSql As String = Nothing
        '商品備考
        strSql = "create table FS48("
        strSql += "FS48010" & " " & "text(2) not null,"
        strSql += "FS48020" & " " & "text(50) not null);"
        ' FS48 gets no index, so duplicate FS48010 values are accepted, unlike in FS42 and FS49.
        Return strSql
    End Function
    Private Function bankSQL() As String
        Dim strSql As String = Nothing
        '銀行テーブル
        strSql = "create table BANK("
        strSql += "BANKCODE" & " " & "text(50) not null,"
        strSql += "BANKNAME" & " " & "text(50) not null);"
        strSql += "create unique index BANKIX1 on BANK(BANKCODE) with primary;"
        Return strSql
    End Function
    Private Function ft10SQL() As String
        Dim strSql As String = Nothing
        ' FT10 has 16 columns: a one-character FT10010, fourteen text(50) columns from FT10020 to
        ' FT10150, and a long FT10160.
        strSql = "create table FT10("
        strSql += "FT10010" & " " & "text(1) not null,"
        strSql += "FT10020" & " " & "text(50) not null,"
        strSql += "FT10030" & " " & "text(50) not null,"
        strSql += "FT10040" & " " & "text(50) not null,"
        strSql += "FT10050" & " " & "text(50) not null,"
        strSql += "FT10060" & " " & "text(50) not null,"
        strSql += "FT10070" & " " & "text(50) not null,"
        strSql += "FT10080" & " " & "text(50) not null,"
        strSql += "FT10090" & " " & "text(50) not null,"
        strSql += "FT10100" & " " & "text(50) not null,"
        strSql += "FT10110" & " " & "text(50) not null,"
        strSql += "FT10120" & " " & "text(50) not null,"
        strSql += "FT10130" & " " & "text(50) not null,"
        strSql += "FT10140" & " " & "text(50) not null,"
        strSql += "FT10150" & " " & "text(50) not null,"
        strSql += "FT10160" & " " & "long not null);"
        ' Composite primary key: FT10010 and FT10020 must be unique together.
        strSql += "create unique index FT10IX1 on FT10(FT10010,FT10020) with primary;"
        Return strSql
    End Function
    Private Function fs49SQL() As String
        Dim strSql As String = Nothing
        ' FS49 has the same one-column, self-keyed layout as FS42.
        strSql = "create table FS49("
        strSql += "FS49010" & " " & "text(50) not null);"
        strSql += "create unique index FS49IX1 on FS49(FS49010) with primary;"
        Return strSql
    End Function

    Private Function fz50SQL() As String
        Dim strSql As String = Nothing
        ' FZ50 has 27 columns, FZ50010 to FZ50270. Every column is not null, so each insert must
        ' supply all 27.
        strSql = "create table FZ50("
        strSql += "FZ50010" & " " & "text(1) not null,"
        strSql += "FZ50020" & " " & "text(1) not null,"
        strSql += "FZ50030" & " " & "text(50) not null,"
        strSql += "FZ50040" & " " & "text(50) not null,"
        strSql += "FZ50050" & " " & "long not null,"
        ' integer in Jet DDL is the same 4-byte type as long, so FZ50050 and FZ50060 have the same
        ' range.
        strSql += "FZ50060" & " " & "integer not null,"
        strSql += "FZ50070" & " " & "text(13) not null,"
        strSql += "FZ50080" & " " & "text(50) not null,"
        strSql += "FZ50090" & " " & "text(50) not null,"
        strSql += "FZ50100" & " " & "text(50) not null,"
        strSql += "FZ50110" & " " & "text(50) not null,"
        strSql += "FZ50120" & " " & "text(50) not null,"
        strSql += "FZ50130" & " " & "text(50) not null,"
        strSql += "FZ50140" & " " & "text(50) not null,"
        strSql += "FZ50150" & " " & "text(50) not null,"
        strSql += "FZ50160" & " " & "text(50) not null,"
        strSql += "FZ50170" & " " & "text(1) not null,"
        strSql += "FZ50180" & " " & "long not null,"
        strSql += "FZ50190" & " " & "single not null,"
        strSql += "FZ50200" & " " & "long not null,"
        strSql += "FZ50210" & " " & "single not null,"
        strSql += "FZ50220" & " " & "long not null,"
        strSql += "FZ50230" & " " & "text(50) not null,"
        strSql += "FZ50240" & " " & "text(50) not null,"
        strSql += "FZ50250" & " " & "text(50) not null,"
        strSql += "FZ50260" & " " & "text(50) not null,"
        strSql += "FZ50270" & " " & "text(50) not null);"
        ' Four-column primary key: two rows can coexist only if they differ in FZ50010, FZ50020,
        ' FZ50050 or FZ50060.
        strSql += "create unique index FZ50IX1 on FZ50(FZ50010,FZ50020,FZ50050,FZ50060) with primary;"
        Return strSql
    End Function
    Private Function fz60SQL() As String
        '台帳テーブル
        Dim strSql As String = Nothing
        ' FZ60 has eight columns. Its first column is text(10), the same width as LIMIT_Z in
        ' MDBLOCK.
        strSql = "create table FZ60("
        strSql += "FZ60010" & " " & "text(10) not null,"
        strSql += "FZ60020" & " " & "text(13) not null,"
        strSql += "FZ60030" & " " & "text(3) not null,"
        strSql += "FZ60040" & " " & "text(50) not null,"
        strSql += "FZ60050" & " " & "long not null,"
        strSql += "FZ60060" & " " & "single not null,"
        strSql += "FZ60070" & " " & "long not null,"
        strSql += "FZ60080" & " " & "text(50) not null);"
        ' FZ60010 is text(10) and FZ60020 is text(13); the pair must be unique.
        strSql += "create unique index FZ60IX1 on FZ60(FZ60010,FZ60020) with primary;"
        Return strSql
    End Function

    Private Function MDBLOCKINS() As String
        Dim strSql As String = Nothing
        ' Inserts the single MDBLOCK row. Its ID '1' is the value that limitSet's update matches.
        strSql = "insert into MDBLOCK("
        strSql += "ID,"
        strSql += "LIMIT_Z) values("
        strSql += "'1',"
        ' The single space fills the not-null LIMIT_Z with something that is not a date. IsDate in
        ' limitSet therefore fails on it, and the two-month limit gets written.
        strSql += "' ');"
        Return strSql
    End Function
    Private Function fc00INS() As String
        Dim strSql As String = Nothing
        '全体設定初期データ挿入
        strSql = "insert into FC00("
        strSql += "FC00010,"
        strSql += "FC00020,"
        strSql += "FC00030,"
        strSql += "FC00040,"
        strSql += "FC00050,"
        strSql += "FC00060,"
        strSql += "FC00070,"
        strSql += "FC00080,"
        strSql += "FC00090,"
        strSql += "FC00100,"
        strSql += "FC00110,"
        strSql += "FC00120,"
        strSql += "FC00130,"
        strSql += "FC00140,"
        strSql += "FC00150,"
        strSql += "FC00160,"
        strSql += "FC00170,"
        strSql += "FC00180,"
        strSql += "FC00190,"
        strSql += "FC00200,"
        strSql += "FC00210,"
        strSql += "FC00220,"
        strSql += "FC00230,"
        strSql += "FC00240,"
        strSql += "FC00250,"
        strSql += "FC00260,"
        strSql += "FC00270,"
        strSql += "FC00280,"
        strSql += "FC00290,"
        strSql += "FC00300,"
        strSql += "FC00310,"
        strSql += "FC00320) values("
        ' The 32 values follow the column list in order. Quoted values go to text columns and bare
        ' numbers to long or single ones. For example, the 8 on the '2', 8, '1' line is the 19th
        ' value and lands in FC00190, a single. Adding a column needs a value at the same
        ' position.
        strSql += "'1',"                                        'FC00010 データ区分
        ' Unquoted 0 becomes a numeric literal for the long column FC00020; CStr only makes it
        ' text for the concatenation.
        strSql += CStr(0) & ","                                 'FC00020 帳票出力ON
        strSql += CStr(0) & ","                                 'FC00030 入力先頭
        strSql += "'1',"                                        'FC00040 ユーザーレベル
        strSql += "'1988'," & "'H',"                            'FC00050,060 システム年号
        ' Single spaces fill not-null text columns that have no initial content.
        strSql += "' '," & "' '," & "' '," & "' ',"
        ' Fills FC00110 to FC00140.
        strSql += "' '," & "' '," & "' '," & "' ',"
        ' Fills FC00150, FC00160 and FC00170.
        strSql += "' '," & "' '," & "' ',"
        ' '2' goes to FC00180 and '1' to FC00200, with the bare 8 between them.
        strSql += "'2'," & CStr(8) & "," & "'1',"
        ' Blank for FC00210.
        strSql += "' ',"
        ' Zeros for FC00220 and FC00230, both single columns, so they are unquoted.
        strSql += CStr(0) & "," & CStr(0) & ","
        ' '3' goes to FC00240, a text(50) column, and the blank goes to FC00250.
        strSql += "'3'," & "' ',"
        ' Zeros for the single columns FC00260 and FC00270.
        strSql += CStr(0) & "," & CStr(0) & ","
        ' Fills FC00280 to FC00320 in order, '31' through '0'. The closing ");" ends the statement
        ' after the 32nd value.
        strSql += "'31'," & "'1'," & "'1'," & "'1'," & "'0');"
        Return strSql
    End Function
    Private Function fd00INS() As String
        Dim strSql As String = Nothing
        ' Seeds the one FD00 row. Only FD00010 is text, so only its value is quoted.
        strSql = "insert into FD00("
        strSql += "FD00010,"
        strSql += "FD00020,"
        strSql += "FD00030,"
        strSql += "FD00040,"
        strSql += "FD00050) values("
        ' Five values, one per FD00 column in order.
        strSql += "'1',"                '区分
        strSql += CStr(0) & ","         'コード
        strSql += CStr(0) & ","         '店番
        strSql += CStr(0) & ","         '仮番
        ' The closing ");" ends the last statement of the script that tbCheck assembles.
        strSql += CStr(0) & ");"        '在庫
        Return strSql
    End Function
    Private Function ExistINI() As Boolean
        Dim frminifil As String = Nothing
        Try
            ' GetAppPath may or may not end in a backslash; both cases yield exactly one separator
            ' before shelf_sys.ini.
            If Strings.Right(FETCHCLS.GetAppPath, 1) = "\" Then
                frminifil = FETCHCLS.GetAppPath & "shelf_sys.ini"
            Else
                frminifil = FETCHCLS.GetAppPath & "\shelf_sys.ini"
            End If
            ' File.Exists returns False rather than throwing for a missing, malformed or
            ' inaccessible path. The catch therefore mainly covers GetAppPath.
            Return IO.File.Exists(frminifil)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ExistMDB() As Boolean
        ' Read before the Try, like strNavi in Shelf_Load. PATH names the folder that should hold
        ' zk.mdb.
        Dim strPath As String = COMMONMDL.IniFileRead( _
"shelf", _
"PATH", _
"", _
COMMONMDL.filePathName(FETCHCLS.GetAppPath, "shelf_sys.ini"))
        Dim mdbFile As String = Nothing
        Try
            ' Same separator rule for the configured PATH. If PATH comes back as the empty
            ' default, the test becomes \zk.mdb at the root of the current drive.
            If Strings.Right(strPath, 1) = "\" Then
                ' Example: PATH "C:\data\" gives "C:\data\zk.mdb", and PATH "C:\data" gives the
                ' same path through the Else branch.
                mdbFile = strPath & "zk.mdb"
            Else
                mdbFile = strPath & "\zk.mdb"
            End If
            ' File.Exists turns any unusable path into False, so ExistMDB reports only presence or
            ' absence.
            Return IO.File.Exists(mdbFile)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Trial limit. If LIMIT_Z is not a date, such as the single space written by MDBLOCKINS, it is
    ''' replaced with today plus two months. The value is then read again and handed back through
    ''' strLimit. Past the limit the login dialog opens modally; otherwise menus 0 to 7 are enabled
    ''' and the end date is shown. Returns True on every path that does not throw.
    ''' </summary>
    Private Function limitSet(ByRef strLimit As String) As Boolean
        Dim i As Integer = 0
        Dim strSql As String = Nothing
        i = 0
        Try
            ' First read of the stored limit text, the value that IsDate tests next.
            strLimit = FETCHCLS.fetchMDB()
            ' On a fresh database LIMIT_Z holds the single blank from MDBLOCKINS, so IsDate fails
            ' and a limit is written. Once a date is stored, this branch is skipped on every later
            ' start.
            If Not IsDate(strLimit) Then
                ' DateAdd with "m" keeps the day of the month and clamps it to the last day of a
                ' shorter month, so a start on the 31st lands on the 30th when the target month
                ' has 30 days. The Date is turned into text in the current culture's short date
                ' format and must fit text(10); yyyy/MM/dd is exactly ten characters. IsDate and
                ' CDate read it back under the same culture.
                strSql = "update MDBLOCK set LIMIT_Z = '" & DateAdd("m", 2, Date.Today) & "'"
                ' Restricts the update to the one row that MDBLOCKINS inserted.
                strSql += " where ID = '1'"
                ' A False result from exeSQL is reported but does not stop the method. The re-read
                ' below decides what happens next.
                If Not FETCHCLS.exeSQL(strSql, Nothing, Nothing) Then
                    errProc("Shelf-limitSet", "使用期限更新に失敗しました。")
                End If
            End If
            ' Read again rather than reusing the computed date, so strLimit holds what is actually
            ' stored. If the update did not take effect, the value is still not a date and CDate
            ' on the next line throws to the caller's catch.
            strLimit = FETCHCLS.fetchMDB()
            ' Only a limit strictly before today counts as expired, so the limit day itself is
            ' still inside the trial. This matches the > test in Shelf_Load.
            If CDate(strLimit) < Date.Today Then
                ' Modal: limitSet returns only after the login window closes, and it returns True
                ' either way.
                frmlogIn.ShowDialog()
            Else
                ' Same 0 to 7 range that menuEnabled uses for the business menus.
                For i = 0 To 7
                    ' Enables the same eight top-level items as menuEnabled, Items(0) to Items(7).
                    MenuStrip.Items(i).Enabled = True
                Next
                ' Shows the stored text, for example the two-month date written just above on a
                ' first run.
                MsgBox(strLimit & "まで試用できます。", MsgBoxStyle.Information, "使用期間のお知らせ")
            End If
            ' The True result lets Shelf_Load go on to initDataSet. Failures leave only through
            ' the rethrow below.
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
