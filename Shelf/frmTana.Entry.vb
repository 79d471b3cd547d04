' Runs a paged stock-count entry screen: FZ60ArrayList rows are shown fifteen at a time in text
' boxes whose names end in row number 1 to 15, product names come from FS30, and edited quantities
' and unit prices go back to FZ60 as one batch of SQL updates. The shared field ix holds the index
' of the next record to show; tanaInDisp resets it to 0 and backFunc recomputes it from the codes
' on screen. Key and focus handlers format each row's quantity and price boxes and move focus
' between them. intPrint creates prtFont, so it must run before prtProc or prtLine.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

Partial Public Class frmTana
    Inherits System.Windows.Forms.Form

    'FZ60用ArrayList

    Private Function intPrint() As Boolean

        ' Builds a fresh PrintDocument and preview dialog on each call and stores them in prtDoc
        ' and prtView; any exception is rethrown unchanged to the caller.
        Try

            'PrintDocumentオブジェクトの作成
            prtDoc = New PrintDocument

            'PaperSizeオブジェクトの宣言と取得
            Dim gSize As PaperSize = Nothing

            ' PaperSizes lists the sizes of the printer these settings point to, so whether a B4
            ' entry is found depends on that printer.
            With prtDoc.PrinterSettings

                ' ps is typed Object and read late bound, which needs Option Strict Off. The first
                ' name containing B4 wins. If none matches, the printer's default size is kept.
                For Each ps As Object In .PaperSizes
                    If ps.PaperName Like "*B4*" Then 'B4というページサイズを探す）
                        gSize = ps
                        Exit For
                    End If
                Next

            End With

            'PaperSizeの設定
            If gSize IsNot Nothing Then prtDoc.DefaultPageSettings.PaperSize = gSize

            'Fontオブジェクト
            prtFont = New Font("ＭＳ 明朝", 12)

            ' Landscape is set on the default page settings, so every page printed from prtDoc
            ' turns the chosen sheet sideways.
            prtDoc.DefaultPageSettings.Landscape = True

            ' The handler is attached to the PrintDocument just created, so repeated calls do not
            ' stack handlers on one document; prtDoc_PrintPage runs for each page when the preview
            ' renders.
            AddHandler prtDoc.PrintPage, AddressOf prtDoc_PrintPage

            '印刷プレビューの生成
            prtView = New PrintPreviewDialog()

            'プレビューダイアログの設定
            prtView.Document = prtDoc
            prtView.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            prtView.Width = 800
            prtView.Height = 600
            ' Zoom 0.5 shows pages at half size inside the 800 by 600 dialog, centred on its
            ' parent.
            prtView.PrintPreviewControl.Zoom = 0.5

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Draws printStr with its top-left at x = Col and y = Row line heights of prtFont on prtObj,
    ''' so Row counts text lines while Col is a raw horizontal coordinate; prtObj must already be
    ''' assigned.
    ''' </summary>
    Private Sub prtProc(ByVal Row As Integer, ByVal Col As Integer, ByVal printStr As String)

        ' yPosi is an Integer, so the Single product is rounded: with a line height of 16.5, Row 3
        ' gives 49.5, stored as 50.
        Dim yPosi As Integer = 0

        Try
            '印刷位置を計算
            yPosi = Row * prtFont.GetHeight(prtObj)

            '印刷する
            prtObj.DrawString(printStr, prtFont, Brushes.Black, Col, yPosi)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Draws a horizontal rule from startCol to endCol at the same y that prtProc uses for Row,
    ''' i.e. along the top of that text line; there is no Try here, but exceptions reach the caller
    ''' just as in prtProc.
    ''' </summary>
    Private Sub prtLine(ByVal Row As Integer, ByVal startCol As Integer, ByVal endCol As Integer)

        Dim yPosi As Integer = 0

        '印刷位置を計算
        yPosi = Row * prtFont.GetHeight(prtObj)

        '印刷する
        prtObj.DrawLine(Pens.Black, startCol, yPosi, endCol, yPosi)

    End Sub

    ''' <summary>
    ''' Clears and rebuilds the columns of printView, tanaPrintView and tanaView, so calling it
    ''' again does not duplicate columns; all three get the same read-only, full-row, gridlined
    ''' details layout.
    ''' </summary>
    Private Function viewInit() As Boolean
        'DataViewの初期設定

        Try

            'ListView初期設定（PrintView）
            With printView

                'カラムをクリア
                .Columns.Clear()

                'プロパティ設定
                .Width = 665
                ' HideSelection False keeps the selected row highlighted when the list loses
                ' focus, and AllowColumnReorder lets the user drag columns into another order.
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True

                'カラムプロパティ設定
                .Columns.Add("コード", 80, HorizontalAlignment.Right)
                ' The eight widths sum to 660, which fits inside the 665 width set above.
                .Columns.Add("商品名", 180, HorizontalAlignment.Left)
                .Columns.Add("分類", 100, HorizontalAlignment.Left)
                .Columns.Add("棚番", 50, HorizontalAlignment.Left)
                .Columns.Add("帳簿在庫", 60, HorizontalAlignment.Right)
                .Columns.Add("棚卸数", 60, HorizontalAlignment.Right)
                .Columns.Add("棚卸単価", 65, HorizontalAlignment.Right)
                .Columns.Add("棚卸金額", 65, HorizontalAlignment.Right)

            End With

            'ListView初期設定（tanaPrintView）
            With tanaPrintView

                'カラムをクリア
                .Columns.Clear()

                'プロパティ設定
                .Width = 665
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True

                'カラムプロパティ設定
                .Columns.Add("コード", 50, HorizontalAlignment.Right)
                ' These eleven widths also sum to 660, narrower per column so they fit the same
                ' 665 width.
                .Columns.Add("商品名", 110, HorizontalAlignment.Left)
                .Columns.Add("分類", 50, HorizontalAlignment.Left)
                .Columns.Add("棚番", 40, HorizontalAlignment.Left)
                .Columns.Add("帳簿数", 50, HorizontalAlignment.Right)
                .Columns.Add("棚卸数", 50, HorizontalAlignment.Right)
                .Columns.Add("差異数", 50, HorizontalAlignment.Right)
                .Columns.Add("棚卸単価", 65, HorizontalAlignment.Right)
                .Columns.Add("帳簿在庫", 65, HorizontalAlignment.Right)
                .Columns.Add("棚卸金額", 65, HorizontalAlignment.Right)
                .Columns.Add("差異金額", 65, HorizontalAlignment.Right)

            End With

            'ListView初期設定（tanaView）
            With tanaView

                'カラムをクリア
                .Columns.Clear()

                'プロパティ設定
                .Width = 265
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True

                'カラムプロパティ設定
                .Columns.Add("棚卸年月", 120, HorizontalAlignment.Right)
                ' 120 + 70 + 70 = 260 fits the 265 width of this list.
                .Columns.Add("入力件数", 70, HorizontalAlignment.Right)
                .Columns.Add("総件数", 70, HorizontalAlignment.Right)

            End With

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Shows the first page of FZ60ArrayList: clears the boxes, loads all FS30 rows ordered by
    ''' FS30010, and fills up to fifteen rows with code, product name, shelf, book quantity, counted
    ''' quantity and unit price. With an empty list only the buttons are disabled and the boxes are
    ''' left as they were.
    ''' </summary>
    Private Function tanaInDisp() As Boolean
        '棚卸入力ページ上へ表示

        Dim FS30ArrayList As ArrayList
        Dim FS30CodeArrayList As ArrayList

        Dim intCnt As Integer = 0
        Dim strSQL As String = Nothing

        ' New lists on each call; FS30CodeArrayList keeps the codes in the same order as
        ' FS30ArrayList, so an index found in one addresses the matching row in the other. If
        ' fetchFS30 returns False the code list stays empty and every lookup below gives -1.
        FS30ArrayList = New ArrayList
        FS30CodeArrayList = New ArrayList

        '対応FS30のインデックス用
        Dim fs30Ix As Long
        fs30Ix = 0

        Dim w_idx As Long
        w_idx = 0

        Try

            'FZ60ArrayListに存在する時
            If FZ60ArrayList.Count > 0 Then

                'ページクリア
                txtClear()

                'FS30レコードセット
                strSQL = "select * from FS30 order by FS30010"
                '商品マスタ検索
                If fetchFS30(strSQL, FS30ArrayList) = True Then
                    '取得件数設定
                    For w_idx = 0 To FS30ArrayList.Count - 1
                        'コードArray作成
                        FS30CodeArrayList.Add(FS30ArrayList.Item(w_idx).FS30010R)
                    Next
                End If

                ' ix is a class-level field shared with backFunc; starting at 0 makes this always
                ' the first page.
                ix = 0

                '一覧全クリア後画面表示分レコード表示
                For intCnt = 0 To 14

                    '処理対象範囲を超えた場合
                    If (intCnt > FZ60ArrayList.Count - 1) Then
                        ' Stops early when fewer than fifteen records exist, leaving the remaining
                        ' rows as txtClear left them.
                        Exit For
                    End If

                    'コード
                    tanaInPage.Controls("txtSyCode" & intCnt + 1).Text = FZ60ArrayList(ix).FZ60020R

                    'コードから商品マスタの対応行を特定
                    fs30Ix = FS30CodeArrayList.IndexOf(FZ60ArrayList(ix).FZ60020R)

                    '商品名
                    If fs30Ix >= 0 Then
                        ' IndexOf returns the first FS30 code equal to this FZ60 code; when none
                        ' matches, the name box is not written. Names are cut to 40 characters.
                        tanaInPage.Controls("txtSyName" & intCnt + 1).Text = Strings.Left(FS30ArrayList.Item(fs30Ix).FS30030R, 40)
                    End If


                    '棚番
                    tanaInPage.Controls("txtTana" & intCnt + 1).Text = FZ60ArrayList(ix).FZ60040R

                    '帳簿数(差異数)
                    tanaInPage.Controls("txtCho" & intCnt + 1).Text = Format(FZ60ArrayList(ix).FZ60090R, editSu(0))

                    '棚卸数
                    tanaInPage.Controls("txtSu" & intCnt + 1).Text = Format(FZ60ArrayList(ix).FZ60050R, editSu(0))

                    '単価
                    tanaInPage.Controls("txtTanka" & intCnt + 1).Text = Format(FZ60ArrayList(ix).FZ60060R, "#####0.00")

                    ' After the loop ix equals the number of rows shown: 20 records give ix 15,
                    ' and 15 <= 19 enables Next; exactly 15 records give 15 <= 14, false, so both
                    ' buttons are disabled. Back stays disabled because this is the first page.
                    ix = ix + 1

                Next

                '総データ件数より少ない時
                If ix <= FZ60ArrayList.Count - 1 Then

                    '戻りボタン無効
                    toolStripItemBack.Enabled = False
                    '次へボタン有効
                    toolStripItemNext.Enabled = True

                Else

                    '戻りボタン無効
                    toolStripItemBack.Enabled = False

                    '次へボタン無効
                    toolStripItemNext.Enabled = False

                End If

            Else

                '戻りボタン無効
                toolStripItemBack.Enabled = False

                '次へボタン無効
                toolStripItemNext.Enabled = False

            End If

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes each entry's counted quantity (FZ60050) and unit price (FZ60060) to the FZ60 row with
    ''' the same code (FZ60020) and selDate() as FZ60010. All statements are joined with ';' into
    ''' one string and sent in a single exeSQL call; False comes from that call failing or from any
    ''' exception.
    ''' </summary>
    Private Function FZ60UPD() As Boolean
        '棚卸データファイルの単価を更新（ArrayList->FZ60）

        Dim updIx As Integer = 0

        Dim updSQL As String = Nothing

        Try

            ' The wait cursor is restored in Finally on every exit path, including Return and
            ' exceptions.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            'SQL文作成
            For updIx = 0 To FZ60ArrayList.Count - 1

                '棚卸数及び単価を更新
                updSQL = updSQL & "update FZ60 set FZ60050 = " & FZ60ArrayList(updIx).FZ60050R & ","
                updSQL = updSQL & "FZ60060 = " & FZ60ArrayList(updIx).FZ60060R

                ' Single quotes in the date and code are doubled so they stay inside the SQL
                ' string literals; selDate() is called again for every row.
                updSQL = updSQL & " where FZ60010 = '" & Replace(selDate(), "'", "''") & "'"
                updSQL = updSQL & " and FZ60020 ='" & Replace(CStr(FZ60ArrayList(updIx).FZ60020R), "'", "''") & "'" & ";"

            Next

            Dim rtn As Boolean
            ' Two entries yield "update FZ60 set FZ60050 = 5,FZ60060 = 120.5 where … ;update …;"
            ' in one call. With an empty list updSQL is still Nothing when it is passed here.
            rtn = exeSQL(updSQL, Nothing, Nothing)

            If rtn = False Then
                'False時
                Return False
            End If

            Return True

        Catch ex As Exception

            ' The exception is swallowed here; callers see only False, with no message.
            Return False

        Finally

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try

    End Function

    ''' <summary>
    ''' Double-clicking a price box resets its text to the unit price 商品棚卸単価 returns for the code in
    ''' the same row, with two decimals (1234.5 becomes 1234.50); other boxes are left unchanged. A
    ''' sender that is not a TextBox leaves tbx Nothing, and the resulting exception goes to
    ''' errProc.
    ''' </summary>
    Private Sub TextBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim tbx As TextBox = TryCast(sender, TextBox)
        Dim temptbx As New TextBox


        Dim intGyo As Integer
        intGyo = 0

        Try

            intGyo = getGyoNo(tbx)

            If Strings.Left(tbx.Name, 8) = "txtTanka" Then
                '単価復元用
                tbx.Text = Format(商品棚卸単価(tanaInPage.Controls("txtSyCode" & intGyo).Text), "#####0.00")
            End If


        Catch ex As Exception
            errProc("frmTana-TextBox_DoubleClick", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Treats Enter, Tab and Right as accepting the value and moving on, and Left as going back,
    ''' for the quantity (txtSu) and price (txtTanka) boxes, validating and reformatting the value
    ''' before focus moves.
    ''' </summary>
    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim tbx As TextBox = TryCast(sender, TextBox)
        Dim temptbx As New TextBox

        Dim intGyo As Integer

        intGyo = 0

        Try

            '入力キーチェック
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Right Then
                'Enter・Tab・Rightキー押下時

                '対象テキスト以外(棚卸数or棚卸単価)調整必要
                If Strings.Left(tbx.Name, 5) = "txtSu" Or Strings.Left(tbx.Name, 8) = "txtTanka" Then

                    ' The row number is the suffix used to address this row's and the neighbouring
                    ' rows' controls by name.
                    intGyo = getGyoNo(tbx)

                    '入力値数値判定
                    If Not IsNumeric(tbx.Text) Then
                        ' A non-numeric entry is replaced by 0 and fully selected so the user can
                        ' type over it; focus stays on this box.
                        MsgBox("数値を入力して下さい", MsgBoxStyle.Information, "棚卸入力")
                        With tbx
                            .Text = 0
                            .SelectionStart = 0
                            .SelectionLength = Len(.Text)
                            .Select()
                        End With
                    Else

                        ' A quantity box always passes focus to its row's price box. A price box
                        ' is set to two decimals (12 becomes 12.00) and passes focus to the next
                        ' row's quantity only when the row is below 15 and that row's code is not
                        ' empty; comparing a String with Nothing treats "" as empty, and on row 15
                        ' focus is not moved here.
                        If Strings.Left(tbx.Name, 5) = "txtSu" Then
                            'Su書式
                            If FC00320Z = "0" Then
                                ' When FC00320Z is "0" quantities are whole numbers: CLng rounds
                                ' half to even, so 2.5 becomes 2 and 3.5 becomes 4, before
                                ' editSu(4) formats the result.
                                tbx.Text = String.Format("{0:" & editSu(4) & "}", Int(CLng(tbx.Text)))
                            Else
                                ' Otherwise the value passes through 数量Edit as a Single before the
                                ' same editSu(4) format.
                                tbx.Text = String.Format("{0:" & editSu(4) & "}", 数量Edit(CSng(tbx.Text)))
                            End If

                            '単価にシフト
                            tanaInPage.Controls("txtTanka" & intGyo).Select()

                        Else
                            'Tanka書式
                            tbx.Text = String.Format("{0:######0.00}", CDec(tbx.Text))

                            '最終行でないとき
                            If intGyo < 15 Then

                                '次行データが存在する場合
                                If tanaInPage.Controls("txtSyCode" & intGyo + 1).Text <> Nothing Then
                                    '次行へ（棚卸数へ）
                                    tanaInPage.Controls("txtSu" & intGyo + 1).Select()
                                Else

                                    'txtTankaに残す
                                    tanaInPage.Controls("txtTanka" & intGyo).Select()

                                End If

                            End If

                        End If

                    End If

                End If

            ElseIf e.KeyCode = Keys.Left Then

                ' Left on a quantity box moves to the previous row's price box, except on row 1
                ' where nothing happens; Left on any other box moves to the same row's quantity
                ' box.
                intGyo = getGyoNo(tbx)

                '入力行末尾以外でShift+Tab又は、Left時前の入力行へ
                If Strings.Left(tbx.Name, 5) = "txtSu" Then

                    If intGyo > 1 Then
                        '前行へ（棚卸単価へ）
                        tanaInPage.Controls("txtTanka" & intGyo - 1).Select()
                    End If

                Else

                    '同行へ（棚卸数へ）
                    tanaInPage.Controls("txtSu" & intGyo).Select()

                End If

            End If

            ' Shift+Tab also has KeyCode Tab, so the Enter/Tab branch above has already validated
            ' the value and moved focus before backSkip gets the row number of the box that
            ' received the key.
            If Strings.Left(tbx.Name, 5) = "txtSu" Or Strings.Left(tbx.Name, 8) = "txtTanka" Then
                '棚卸数Shift+Tab入力または、単価Tab時のみSHIFT+TAB可。矢印キー等での戻りを禁止
                If e.KeyCode = Keys.Tab And e.Shift() = True Then
                    If backSkip(tbx, intGyo) = False Then
                        errProc("frmTanaIn-TextBox_KeyDown", "バックスキップに失敗しました")
                    End If
                End If

            End If

        Catch ex As Exception
            errProc("frmTana-TextBox_KeyDown", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Marking Tab as an input key on quantity and price boxes lets Tab reach TextBox_KeyDown
    ''' instead of being used by the form's focus navigation.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)

        Dim tbx As TextBox = TryCast(sender, TextBox)

        Try

            '入力キーチェック
            If Strings.Left(tbx.Name, 5) = "txtSu" Or Strings.Left(tbx.Name, 8) = "txtTanka" Then

                If e.KeyCode = Keys.Tab Then
                    'Tabキー押下時
                    e.IsInputKey = True
                End If
            End If

        Catch ex As Exception
            errProc("frmTana-TextBox_PreviewKeyDown", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Shows a status hint and highlights the focused row through tanaGyoColor; in quantity and
    ''' price boxes the whole text is selected so typing replaces it.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim tbx As TextBox = TryCast(sender, TextBox)
        Dim intGyo As Integer

        intGyo = 0

        Try

            ' Only quantity boxes clear the status text; every other box, price boxes included,
            ' shows the hint for restoring the price by double-click.
            If Strings.Left(tbx.Name, 5) = "txtSu" Then
                ShelfNeo.ToolStripStatusLabelInfo.Text = Nothing
            Else
                ShelfNeo.ToolStripStatusLabelInfo.Text = "ダブルクリックで棚卸単価を復元します"
            End If

            '行の反転色を元に戻す
            intGyo = getGyoNo(tbx)

            If tanaGyoColor(intGyo) Then

                If Strings.Left(tbx.Name, 5) = "txtSu" Or Strings.Left(tbx.Name, 8) = "txtTanka" Then

                    With tbx
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Focus()
                    End With

                End If

            Else

                '失敗時
                errProc("frmTana-TextBox_GotFocus", "行反転に失敗しました")
                ' When tanaGyoColor returns False the error is reported and the text is not
                ' selected.
                Exit Sub

            End If

        Catch ex As Exception
            errProc("frmTana-TextBox_GotFocus", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the fifteen records before the current page. The start is derived from the screen
    ''' rather than from ix: the last non-empty code on the page is found in FZ60ArrayList, and the
    ''' new start is that position plus one, minus the rows shown, minus fifteen. The FS30 name
    ''' lookup works as in tanaInDisp.
    ''' </summary>
    Private Function backFunc() As Boolean
        '戻りボタン押下時処理

        '現在画面に表示されているコードと同じコードのインデックスを取得
        '16ページ目１件目が対象の場合・・戻り15件をセット

        Dim inIx As Integer = 0
        ' IXa first counts the codes shown and then becomes the new start index; IXb ends one past
        ' the record shown in the last filled row.
        Dim IXa, IXb, IXc As Integer
        Dim FS30ArrayList As ArrayList
        Dim FS30CodeArrayList As ArrayList

        Dim strSQL As String = Nothing

        'FS30初期設定
        IXa = 0
        IXb = 0
        IXc = 0

        '対応FS30のインデックス用
        FS30ArrayList = New ArrayList
        FS30CodeArrayList = New ArrayList
        Dim fs30Ix As Long
        fs30Ix = 0

        Try

            'FS30レコードセット
            strSQL = "select * from FS30 order by FS30010"
            '商品マスタ検索
            If fetchFS30(strSQL, FS30ArrayList) = True Then
                '取得件数設定
                For IXc = 0 To FS30ArrayList.Count - 1
                    'コードArray作成
                    FS30CodeArrayList.Add(FS30ArrayList.Item(IXc).FS30010R)
                Next
            End If

            '現在画面の先頭を検索
            For inIx = 0 To 14

                ' Counts non-empty code boxes; since the display code fills rows from row 1 down,
                ' IXa also names the last filled row.
                If tanaInPage.Controls("txtSyCode" & inIx + 1).Text <> Nothing Then
                    IXa = IXa + 1
                End If

            Next

            'FZ60内検索追加
            For IXb = 0 To FZ60ArrayList.Count - 1
                'コードの一致を検索
                If FZ60ArrayList.Item(IXb).FZ60020R = tanaInPage.Controls("txtSyCode" & IXa).Text Then
                    ' The loop variable is moved one past the match before leaving, and the first
                    ' matching record wins. If none matches, the loop ends with IXb equal to
                    ' FZ60ArrayList.Count.
                    IXb = IXb + 1
                    Exit For
                End If
            Next

            '置換配列クリア
            arraySet()

            'テキストボックスをクリア
            txtClear()

            ' A page showing records 30 to 44 gives IXa 15 and IXb 45, so 45 - (15 + 15) = 15; a
            ' last page showing 45 to 51 gives IXa 7 and IXb 52, so 52 - 22 = 30.
            IXa = IXb - (IXa + 15)

            ' All fifteen rows are filled without a bound check, so ix through ix + 14 must lie
            ' inside FZ60ArrayList.
            ix = IXa
            '一覧全クリア後画面表示分レコード表示
            For inIx = 0 To 14

                'コード
                tanaInPage.Controls("txtSyCode" & inIx + 1).Text = FZ60ArrayList(ix).FZ60020R

                'コードから商品マスタの対応行を特定
                fs30Ix = FS30CodeArrayList.IndexOf(FZ60ArrayList(ix).FZ60020R)

                '商品名
                If fs30Ix >= 0 Then
                    tanaInPage.Controls("txtSyName" & inIx + 1).Text = Strings.Left(FS30ArrayList.Item(fs30Ix).FS30030R, 40)
                End If

                '棚番
                tanaInPage.Controls("txtTana" & inIx + 1).Text = FZ60ArrayList(ix).FZ60040R

                '帳簿数(差異数)
                tanaInPage.Controls("txtCho" & inIx + 1).Text = Format(FZ60ArrayList(ix).FZ60090R, editSu(0))

                '棚卸数
                tanaInPage.Controls("txtSu" & inIx + 1).Text = Format(FZ60ArrayList(ix).FZ60050R, editSu(0))

                '単価
                tanaInPage.Controls("txtTanka" & inIx + 1).Text = Format(FZ60ArrayList(ix).FZ60060R, "#####0.00")

                ' Afterwards ix is the start plus 15, so ix <= 15 means the first page is shown
                ' and Back is disabled; a start of 15 gives ix 30 and enables Back, and Next stays
                ' enabled while records remain at ix or beyond.
                ix = ix + 1

            Next

            '総データ件数より少ない時
            If ix <= FZ60ArrayList.Count - 1 Then

                '先頭時
                If ix <= 15 Then
                    '戻りボタン無効
                    toolStripItemBack.Enabled = False
                Else
                    '戻りボタン有効
                    toolStripItemBack.Enabled = True
                End If

                '次へボタン有効
                toolStripItemNext.Enabled = True

            Else

                '戻りボタン有効
                toolStripItemBack.Enabled = True

                '次へボタン無効
                toolStripItemNext.Enabled = False

            End If

            ' Focus returns to the first row's quantity box so entry resumes at the top of the new
            ' page.
            tanaInPage.Controls("txtSu" & 1).Select()

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
