' Renders this form's paged print output and handles its list monitors and toolbar. syuprintMei,
' NpShiprintMei and NpSyShiprintMei each draw one page per call through prtProc and prtLine, and
' call their header routine at the top of that page. Each keeps its resume position and page
' number in Static locals, so a caller must keep calling while it returns True. False means the
' last page was drawn and the state was reset. The DoubleClick handlers open the slip behind a
' chosen row through 伝票DispMain, the mouse handlers set or clear a hint in ShelfNeo's status
' label, and toolStripMenuSet builds and wires the toolbar.
Option Strict Off
Option Explicit On 
Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form

#Region "宣言"

#End Region
#Region "伝票番号日報"

    ''' <summary>
    ''' 伝票番号日報表示処理
    ''' </summary>
    Private Function syuprintMei() As Boolean
        ' Static locals survive between calls. intPageNo counts pages across one print run, and
        ' indexNou is the FZ50ArrayList position where the next page resumes. Both are reset only
        ' when the last page finishes, so if an exception propagates they carry their values into
        ' the next run.
        Static intPageNo As Integer = 0
        Static indexNou As Integer
        Static index As Integer
        ' Row counter for the current page, where 4 means no detail row has been drawn yet. It is
        ' a plain local, so every call starts a fresh page at row 4.
        Dim intGyou As Long = 4    '現在行
        Dim intMaxGyo As Integer = 54 '最大行数
        Dim FT10Arry As New ArrayList      'ArrayList作成
        Dim TOKListArry As New ArrayList
        Dim sqlStr As String = Nothing
        Dim intC As Long = 0

        Try

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            '仕入先DBより取得
            sqlStr = "select * from FT10 where FT10010 = '2'"
            sqlStr += " order by FT10010"
            ' Suppliers are fetched on every page. TOKListArry receives each FT10020R in
            ' FT10Arry's order, so a position found in one list addresses the same record in the
            ' other. If the fetch returns False, both lists stay empty and no 取引先 is printed.
            If FETCHCLS.fetchFT10(sqlStr, FT10Arry) Then
                'FT10Arry 
                For index = 0 To FT10Arry.Count - 1
                    'FT10Arry より仕入先名・コード追加
                    TOKListArry.Add(FT10Arry.Item(index).FT10020R)
                Next
            End If

            '出力イメージ作成
            For index = indexNou To FZ50ArrayList.Count - 1
                '頁先頭の時
                If intGyou = 4 Then
                    ' This test matches only before the first detail row, because intGyou becomes
                    ' 5 right after. So each call prints one header, and only if at least one row
                    ' remains. An empty FZ50ArrayList prints nothing and returns False.
                    intPageNo = intPageNo + 1
                    'ページヘッダー作成処理
                    syuheadPrint(intPageNo)
                    intGyou = 4
                End If
                '行ブレーク処理（明細行が最大行数になった場合）
                If intGyou > intMaxGyo Then
                    ' Page break: details occupy rows 5 to 55, so a page holds 51 rows. Example:
                    ' after the 51st row intGyou is 55, and the next item finds 55 > 54. Its index
                    ' is stored in indexNou, and the next call prints it first on a new page.
                    indexNou = index
                    'True:明細頁、False:最終頁
                    Return True
                End If

                ' Incremented before drawing, so the first detail row lands on row 5, just under
                ' the rule that syuheadPrint draws on row 5. That is why the date, slip number and
                ' 取引先 are repeated when intGyou = 5.
                intGyou = intGyou + 1

                '伝票の１行目・頁の先頭行の時伝票日付・伝票番号を表示
                If FZ50ArrayList(index).FZ50060R = 1 Or intGyou = 5 Then

                    '伝票日付表示
                    If FC00040Z = "1" Then
                        ' FC00040Z only shifts the date column: x 20 when it is "1", otherwise x
                        ' 30.
                        prtProc(intGyou, 20, FZ50ArrayList(index).FZ50030R)
                    Else
                        prtProc(intGyou, 30, FZ50ArrayList(index).FZ50030R)
                    End If

                    '伝票番号表示
                    prtProc(intGyou, 130, String.Format("{0,9:########0}", FZ50ArrayList(index).FZ50050R))
                End If

                '行表示
                prtProc(intGyou, 230, String.Format("{0,2:#0}", FZ50ArrayList(index).FZ50060R))

                '商品コード表示
                prtProc(intGyou, 260, FZ50ArrayList(index).FZ50120R)

                '商品名表示
                prtProc(intGyou, 400, cvCharByte(FZ50ArrayList(index).FZ50140R, 1, 30))

                '規格表示
                prtProc(intGyou, 710, cvCharByte(FZ50ArrayList(index).FZ50150R, 1, 10))

                '数量表示
                prtProc(intGyou, 820, String.Format("{0,6:" & editSu(0) & "}", FZ50ArrayList(index).FZ50180R))

                '単位表示
                prtProc(intGyou, 890, cvCharByte(FZ50ArrayList(index).FZ50160R, 1, 4))

                '棚番表示
                prtProc(intGyou, 940, cvCharByte(FZ50ArrayList(index).FZ50110R, 1, 4))

                '取引先表示
                If FZ50ArrayList(index).FZ50070R <> " " Then
                    '伝票の１行目・頁の先頭行の時取引先表示
                    If FZ50ArrayList(index).FZ50060R = 1 Or intGyou = 5 Then
                        ' IndexOf compares with Equals, so FZ50070R must equal an FT10020R value
                        ' of the same type. Duplicates resolve to the first occurrence, and a miss
                        ' (-1) leaves the column blank.
                        intC = TOKListArry.IndexOf(FZ50ArrayList(index).FZ50070R)
                        If intC <> -1 Then
                            prtProc(intGyou, 990, cvCharByte(FT10Arry.Item(intC).FT10030R, 1, 16))
                        End If
                    End If
                End If

                '備考表示
                prtProc(intGyou, 1140, cvCharByte(FZ50ArrayList(index).FZ50230R, 1, 20))

            Next
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            '最終頁
            indexNou = 0
            ' The last page is done. Clearing the resume index and page counter lets the next
            ' print run start at page 1 from the first row.
            intPageNo = 0
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        Catch ex As Exception
            ' Rethrows with the original stack trace. Nothing else runs, so the wait cursor and
            ' the Static state stay as they were.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 伝票番号日報表示ヘッダー処理
    ''' </summary>
    Private Sub syuheadPrint(ByVal intPageNo As Integer)

        Try
            '１行目の表示
            Me.prtProc(2, 20, Me.cmbNen.Text & "年" & Me.cmbMonth.Text & "月" & Me.cmbDay.Text & "日～" & Me.cmbtoDay.Text & "日迄")
            prtProc(2, 410, "≪　出庫伝票モニタ　≫")
            ' {0,2:#0} right-aligns the page number in two characters, e.g. 3 prints as " 3".
            prtProc(2, 1210, "Page. " & String.Format("{0,2:#0}", intPageNo))

            '２行目の表示
            prtProc(3, 20, Date.Today & "作成")

            '４行目の表示
            prtProc(4, 40, "伝票日付")
            ' The captions sit at or near the x offsets of syuprintMei's detail columns, so moving
            ' a column means editing both routines. Padded numbers start left of their caption,
            ' e.g. the 9-wide slip number at 130 under 伝票No at 160.
            prtProc(4, 160, "伝票No")
            prtProc(4, 230, "行")
            prtProc(4, 260, "商品ｺｰﾄﾞ")
            prtProc(4, 400, "商　品　名")
            prtProc(4, 710, "規　格")
            prtProc(4, 840, "数量")
            prtProc(4, 890, "単位")
            prtProc(4, 940, "棚番")
            prtProc(4, 990, "取引先")
            prtProc(4, 1140, "備　考")

            '５行目の表示（枝線）
            prtLine(5, 20, 1340)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "仕入日報印刷関連処理"
    ''' <summary>
    ''' Draws one page of the 仕入日報 from npView. Its elements are read late bound, so each needs
    ''' viewCode, viewName, viewdKin and viewmKin. Returns True while entries remain, and the Static
    ''' locals carry the resume point into the next call.
    ''' </summary>
    Private Function NpShiprintMei(ByVal npView As ArrayList) As Boolean
        Static intPageNo As Integer = 0
        Static indexNpShi As Integer
        Const intGyou As Integer = 4    '１伝票の行数
        Dim intMaxGyo As Integer = 54 '最大行数

        ' Each entry takes two rows, so rows 5, 7, … 53 hold 25 entries per page. After the 25th
        ' entry sGyou is 55, and the next entry triggers the break.
        Dim sGyou As Long = 4
        Static index As Integer

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' The header is drawn only while sGyou is still 4, i.e. once per call before the first
            ' entry. With an empty npView nothing is drawn and False is returned.
            For index = indexNpShi To npView.Count - 1
                '頁先頭の時ヘッダー作成
                If sGyou = 4 Then
                    intPageNo = intPageNo + 1
                    NpshiheadPrint(intPageNo)
                    sGyou = 5
                End If

                '行ブレーク処理（明細行が最大行数になった場合）
                If sGyou > intMaxGyo Then
                    ' Stores the unprinted entry's index. The next call restarts sGyou at 4,
                    ' prints a header and resumes with that entry.
                    indexNpShi = index
                    'True:明細頁、False:最終頁
                    Return True
                End If

                'コード表示
                prtProc(sGyou, 30, npView(index).viewCode)

                '取引先名表示
                prtProc(sGyou, 160, cvCharByte(npView(index).viewName, 1, 20))

                '日報表示
                prtProc(sGyou, 390, String.Format("{0,11:###,###,##0}", npView(index).viewdKin))

                '月報表示
                prtProc(sGyou, 520, String.Format("{0,11:###,###,##0}", npView(index).viewmKin))

                ' The two-row step leaves a blank row between entries. The amounts above are
                ' right-aligned in 11 characters with grouping, e.g. 1234567 prints as "
                ' 1,234,567".
                sGyou = sGyou + 2  '行加算
            Next

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            '最終頁
            indexNpShi = 0
            ' Reset so the next report run starts at page 1 with the first entry.
            intPageNo = 0
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Single-date header for NpShiprintMei. The title, page number and the rule from 20 to 620 fit
    ''' its four-column layout, whose captions sit right of the padded amounts printed at 390 and
    ''' 520.
    ''' </summary>
    Private Sub NpshiheadPrint(ByVal intPageNo As Integer)

        Try
            Me.prtProc(2, 20, Me.cmbNen.Text & "年" & Me.cmbMonth.Text & "月" & Me.cmbDay.Text & "日")
            '３行目の表示
            prtProc(2, 310, "≪　仕入日報　≫")
            prtProc(2, 540, "Page. " & String.Format("{0,2:#0}", intPageNo))
            '４行目の表示
            prtProc(3, 20, Date.Today & "作成")
            prtProc(4, 20, "ｺｰﾄﾞ")
            prtProc(4, 160, "仕入先名")
            prtProc(4, 450, "日報")
            prtProc(4, 580, "月報")

            '５行目の表示（枝線）
            prtLine(5, 20, 620)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same paging as NpShiprintMei, but for the product report. Its Static locals are separate, so
    ''' the two reports page independently. npView is passed ByRef but only read.
    ''' </summary>
    Private Function NpSyShiprintMei(ByRef npView As ArrayList) As Boolean
        Static intPageNo As Integer = 0
        Static indexNpSyShi As Integer
        Const intGyou As Integer = 4    '１伝票の行数
        Dim intMaxGyo As Integer = 54 '最大行数

        Dim sGyou As Long = 4
        Static index As Integer

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            For index = indexNpSyShi To npView.Count - 1
                '頁先頭の時ヘッダー作成
                If sGyou = 4 Then
                    intPageNo = intPageNo + 1
                    NpSyShiheadPrint(intPageNo)
                    sGyou = 5
                End If

                '行ブレーク処理（明細行が最大行数になった場合）
                If sGyou > intMaxGyo Then
                    ' Resume point for the next call, which begins a new page with this entry.
                    indexNpSyShi = index
                    'True:明細頁、False:最終頁
                    Return True
                End If

                'コード表示
                prtProc(sGyou, 30, npView(index).viewCode)

                '商品名表示
                prtProc(sGyou, 160, cvCharByte(npView(index).viewName, 1, 20))

                '日報表示
                prtProc(sGyou, 390, String.Format("{0,11:###,###,##0}", npView(index).viewdKin))

                '月報表示
                prtProc(sGyou, 520, String.Format("{0,11:###,###,##0}", npView(index).viewmKin))

                sGyou = sGyou + 2  '行加算
            Next

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            '最終頁
            indexNpSyShi = 0
            ' Reset so the next run of this report starts at page 1.
            intPageNo = 0
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Header for NpSyShiprintMei, laid out like NpshiheadPrint but captioned 商品名 and titled
    ''' 商品仕入日報.
    ''' </summary>
    Private Sub NpSyShiheadPrint(ByVal intPageNo As Integer)

        Try
            Me.prtProc(2, 20, Me.cmbNen.Text & "年" & Me.cmbMonth.Text & "月" & Me.cmbDay.Text & "日")
            '３行目の表示
            prtProc(2, 310, "≪　商品仕入日報　≫")
            prtProc(2, 540, "Page. " & String.Format("{0,2:#0}", intPageNo))
            '４行目の表示
            prtProc(3, 20, Date.Today & "作成")
            prtProc(4, 20, "ｺｰﾄﾞ")
            prtProc(4, 160, "商品名")
            prtProc(4, 450, "日報")
            prtProc(4, 580, "月報")

            '５行目の表示（枝線）
            prtLine(5, 20, 620)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' shiView_DoubleClick処理
    ''' </summary>
    Private Sub shiView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles shiView.DoubleClick
        Dim derivation As String = Nothing
        Dim strDspDen As String = Nothing
        Dim sitem As New ListViewItem

        Try
            '選択した行をアクティブにする
            If shiView.SelectedItems.Count > 0 Then
                ' While frmInpDen is showing, a warning box is shown instead and no slip is
                ' opened.
                If My.Forms.frmInpDen.Visible = False Then
                    sitem = Me.shiView.SelectedItems.Item(0)
                    ' In VB a String compared with = Nothing is also true for "", so rows whose
                    ' sub-item 4 is empty are ignored.
                    If sitem.SubItems.Item(4).Text = Nothing Then  'スペースしかない行の時なにもしない
                    Else
                        ' The slip number is read from the row itself (sub-item 3): the three
                        ' monitors share FZ50Edit, which a search on another monitor refills.
                        derivation = "2"
                        ' CLng throws on non-numeric text, and the Catch reports that through
                        ' errProc. 伝票DispMain returns Nothing or "" on success, otherwise a
                        ' message for errProc. This monitor passes derivation "2", harView "3" and
                        ' syuView "4".
                        strDspDen = 伝票DispMain(CLng(sitem.SubItems.Item(3).Text), derivation)
                        If strDspDen <> Nothing Then
                            errProc("frmNpShiire-shiView_DoubleClick", strDspDen)
                        End If
                    End If
                Else
                    MsgBox("伝票入力フォーム起動中の為表示できません", MsgBoxStyle.Exclamation, "仕入日報")
                End If
            End If
        Catch ex As Exception
            errProc("frmNpShiire-shiView_DoubleClick", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' harView_DoubleClick処理
    ''' </summary>
    Private Sub harView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles harView.DoubleClick
        Dim derivation As String = Nothing
        Dim strDspDen As String = Nothing

        Dim sitem As New ListViewItem

        Try
            '選択した行をアクティブにする
            If harView.SelectedItems.Count > 0 Then
                If My.Forms.frmInpDen.Visible = False Then
                    sitem = Me.harView.SelectedItems.Item(0)
                    ' Rows with an empty sub-item 2 are skipped, since = Nothing also matches "".
                    If sitem.SubItems.Item(2).Text = Nothing Then ''スペースしかない行の時なにもしない
                    Else
                        ' As in shiView, the slip number is read from the row (sub-item 2).
                        derivation = "3"
                        ' A non-numeric sub-item 2 makes CLng throw into the Catch below.
                        strDspDen = 伝票DispMain(CLng(sitem.SubItems.Item(2).Text), derivation)
                        If strDspDen <> Nothing Then
                            errProc("frmNpShiire-harView_DoubleClick", strDspDen)
                        End If
                    End If
                Else
                    MsgBox("伝票入力フォーム起動中の為表示できません", MsgBoxStyle.Exclamation, "仕入日報")
                End If
            End If
        Catch ex As Exception
            errProc("frmNpShiire-harView_DoubleClick", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' syuView_DoubleClick処理
    ''' </summary>
    Private Sub syuView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles syuView.DoubleClick
        Dim derivation As String = Nothing
        Dim strDspDen As String = Nothing
        Dim sitem As New ListViewItem

        Try
            '選択した行をアクティブにする
            If syuView.SelectedItems.Count > 0 Then
                If My.Forms.frmInpDen.Visible = False Then
                    sitem = Me.syuView.SelectedItems.Item(0)
                    If sitem.SubItems.Item(1).Text = Nothing Then ''スペースしかない行の時なにもしない
                    Else
                        ' As in shiView, the slip number is read from the row (sub-item 1), not
                        ' from FZ50ArrayList, which a search on another monitor refills.
                        derivation = "4"
                        ' Same contract as in shiView: a non-empty return is passed to errProc,
                        ' and CLng failures go to the Catch.
                        strDspDen = 伝票DispMain(CLng(sitem.SubItems.Item(1).Text), derivation)
                        If strDspDen <> Nothing Then
                            errProc("frmNpShiire-syuView_DoubleClick", strDspDen)
                        End If
                    End If
                Else
                    MsgBox("伝票入力フォーム起動中の為表示できません", MsgBoxStyle.Exclamation, "仕入日報")
                End If
            End If
        Catch ex As Exception
            errProc("frmNpShiire-syuView_DoubleClick", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the double-click hint only for a selected row whose sub-item 4 has text, the same test
    ''' shiView_DoubleClick uses. With no selection the label is left as it was.
    ''' </summary>
    Private Sub shiView_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles shiView.MouseDown
        Dim item As New ListViewItem
        Try
            If shiView.SelectedItems.Count > 0 Then
                item = shiView.SelectedItems(0)
                If item.SubItems.Item(4).Text <> Nothing Then
                    ShelfNeo.ToolStripStatusLabelOp.Text = "ダブルクリックで伝票明細を表示します"
                Else  'スペースしかない行の時メッセージを消す
                    ShelfNeo.ToolStripStatusLabelOp.Text = Nothing
                End If
            End If
        Catch ex As Exception
            errProc("frmNpShiire-shiView_MouseDown", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Handles shiView.MouseLeave: clears the hint whenever the pointer leaves the list.
    ''' </summary>
    Private Sub uriView_MouseLeave(sender As System.Object, e As System.EventArgs) Handles shiView.MouseLeave
        Try
            ShelfNeo.ToolStripStatusLabelOp.Text = Nothing
        Catch ex As Exception
            errProc("frmNpShiire-shiView_MouseLeave", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same hint logic as shiView_MouseDown, keyed on sub-item 2, matching harView_DoubleClick.
    ''' </summary>
    Private Sub harView_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles harView.MouseDown
        Dim item As New ListViewItem
        Try
            If harView.SelectedItems.Count > 0 Then
                item = harView.SelectedItems(0)
                If item.SubItems.Item(2).Text <> Nothing Then
                    ShelfNeo.ToolStripStatusLabelOp.Text = "ダブルクリックで伝票明細を表示します"
                Else  'スペースしかない行の時メッセージを消す
                    ShelfNeo.ToolStripStatusLabelOp.Text = Nothing
                End If
            End If
        Catch ex As Exception
            errProc("frmNpUriage-nyuView_MouseDown", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the hint when the pointer leaves harView.
    ''' </summary>
    Private Sub harView_MouseLeave(sender As System.Object, e As System.EventArgs) Handles harView.MouseLeave
        Try
            ShelfNeo.ToolStripStatusLabelOp.Text = Nothing
        Catch ex As Exception
            errProc("frmNpShiire-harView_MouseLeave", ex.ToString)
        End Try
    End Sub

#Region "ToolStripメニュー関連"
    ''' <summary>
    ''' ToolStripメニュー設定処理
    ''' </summary>
    Private Sub toolStripMenuSet(ByVal toolStripName As ToolStrip)
        Try
            'ToolStrip
            'virtual ToolStripButton 検索(S) 設定
            With toolStripItemSearch
                .Text = "検索(&S)"
                ' New Bitmap throws if an icon file is missing. The Catch then reports it, and the
                ' items after that point are neither added nor wired.
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/page_find.gif")
                ' TextImageRelation は ImageBeforeText がデフォルト
            End With
            ' The order of Items.Add calls is the left-to-right order on the toolbar: search,
            ' print drop-down, Excel, separator, close.
            toolStripName.Items.Add(toolStripItemSearch)

            'virtual    ToolStripMenuItem   印刷(I) 追加
            toolStripItemPrint.Text = "印刷(&I)"
            'virtual    ToolStripMenuItem   プレビュー(V) 追加
            toolStripItemPrintPreView.Text = "プレビュー(&V)"

            ' 印刷(P) ドロップダウンボタン設定 
            With toolStripDropDownPrint
                .Text = "印刷(&P)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_print.gif")
                ' TextImageRelation は ImageBeforeText がデフォルト
                .DropDownItems.Add(toolStripItemPrint)
                ' Print and preview are reached through the 印刷(P) drop-down, not directly on the
                ' bar.
                .DropDownItems.Add(toolStripItemPrintPreView)
            End With
            toolStripName.Items.Add(toolStripDropDownPrint)

            'virtual    ToolStripButton Excel(X) 設定
            With toolStripItemExcel
                .Text = "エクセル(&X)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/table.gif")
                ' TextImageRelation は ImageBeforeText がデフォルト
            End With
            toolStripName.Items.Add(toolStripItemExcel)

            'virtual    ToolStripSeparator  セパレータ 追加
            toolStripName.Items.Add(toolStripSep)

            'virtual    ToolStripButton 閉じる(E) 設定
            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_stop.gif")
                ' TextImageRelation は ImageBeforeText がデフォルト
            End With
            ' The AddHandler calls below attach again on every call, so this routine must run once
            ' per form. A second call would fire each click handler twice.
            toolStripName.Items.Add(toolStripItemEnd)

            '各クリックイベントの設定
            'ToolStripButton 検索(S)
            AddHandler Me.toolStripItemSearch.Click, AddressOf toolstripSearch_Click
            'ToolStripMenuItem 印刷(I)
            AddHandler Me.toolStripItemPrint.Click, AddressOf toolstripPrintPut_Click
            'ToolStripMenuItem プレビュー(V)
            AddHandler Me.toolStripItemPrintPreView.Click, AddressOf toolstripPrintPreView_Click
            'ToolStripButton Excel(X)
            AddHandler Me.toolStripItemExcel.Click, AddressOf toolstripExcel_Click
            'ToolStripButton 閉じる(E)
            AddHandler Me.toolStripItemEnd.Click, AddressOf toolstripEnd_Click
        Catch ex As Exception
            ' Failures are reported, not rethrown, so the form can still open with a partly built
            ' toolbar.
            errProc("frmNpShiire-toolStripMenuSet", ex.ToString)
        End Try

    End Sub

#End Region

End Class
