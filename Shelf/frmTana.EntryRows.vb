' Part of the stocktaking form: it runs a 15-row entry grid in which each row has six text boxes
' named by prefix plus a row number from 1 to 15, and it moves values between that grid and the
' in-memory record list FZ60ArrayList. Paging calls arraySet to save what is on screen before
' txtClear and a refill from the class-level cursor ix, so edits survive moving to the next page.
' Helpers work out a row number from a box name, move focus backwards and highlight the current
' row. Further helpers build a per-date summary of FZ60, check whether the selected date has any
' counted quantity, and build the toolbar and wire its click handlers.
Option Strict Off
Option Explicit On

Imports System.Text.RegularExpressions
Imports VB = Microsoft.VisualBasic

Partial Public Class frmTana
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------
    '機能：棚卸対象の次の１５件取得関数
    '引数：なし
    '戻値：True - 正常終了、False - 異常終了
    '備考：
    '------------------------------------------------------------------------------
    Private Function nextFunc() As Boolean

        ' The product master rows, in the order returned by the FS30 query.
        Dim dbfs30Data As System.Collections.ArrayList
        Dim selSQLbuf As String
        Dim selIx As Integer
        ' Holds only the FS30010R key of each master row, in the same order as dbfs30Data, so an
        ' index found here also selects the matching row in dbfs30Data.
        Dim arraySort As ArrayList
        Dim arrayIndexC As Long

        selSQLbuf = Nothing
        dbfs30Data = New ArrayList
        arraySort = New ArrayList
        arrayIndexC = 0

        Try

            ' The master list is read again on every page turn so that product names can be looked
            ' up by code.
            selSQLbuf = "select * from FS30 order by FS30010"
            If FETCHCLS.fetchFS30(selSQLbuf, dbfs30Data) = True Then
                For selIx = 0 To dbfs30Data.Count - 1
                    arraySort.Add(dbfs30Data(selIx).FS30010R)
                Next
            End If

            ' The current page must be saved into FZ60ArrayList before the boxes are cleared; if
            ' the order were reversed, the quantities and prices typed on this page would be lost.
            arraySet()

            Call txtClear()

            '空白行以外の部分に出力する
            For selIx = 0 To 14
                ' ix is not declared in this function, so it keeps its value between calls and
                ' marks the next record to show; the loop stops early when the list runs out, and
                ' the remaining rows stay blank.
                If ix > FZ60ArrayList.Count - 1 Then
                    Exit For
                End If

                tanaInPage.Controls("txtSyCode" & selIx + 1).Text = FZ60ArrayList(ix).FZ60020R
                ' Finds where the record's product code sits in arraySort; that position is then
                ' used to read the product name from dbfs30Data.
                arrayIndexC = arraySort.IndexOf(FZ60ArrayList(ix).FZ60020R)
                ' The product name is cut to its first 40 characters.
                tanaInPage.Controls("txtSyName" & selIx + 1).Text = VB.Left(dbfs30Data(arrayIndexC).FS30030R, 40)
                tanaInPage.Controls("txtTana" & selIx + 1).Text = FZ60ArrayList(ix).FZ60040R
                tanaInPage.Controls("txtCho" & selIx + 1).Text = Format(FZ60ArrayList(ix).FZ60090R, editSu(0))
                tanaInPage.Controls("txtSu" & selIx + 1).Text = Format(FZ60ArrayList(ix).FZ60050R, editSu(0))
                ' Unit price always shows two decimals, for example 1200 is shown as 1200.00.
                tanaInPage.Controls("txtTanka" & selIx + 1).Text = Format(FZ60ArrayList(ix).FZ60060R, "#####0.00")
                ix = ix + 1

            Next selIx

            ' Example: with 40 records, a page that starts at ix = 15 ends with ix = 30, and 30 <=
            ' 39 keeps Next enabled; the page after that ends with ix = 40, so Next is disabled.
            ' Back is enabled in both cases.
            If ix <= FZ60ArrayList.Count - 1 Then
                toolStripItemBack.Enabled = True
                toolStripItemNext.Enabled = True
            Else
                toolStripItemBack.Enabled = True
                toolStripItemNext.Enabled = False
            End If

            tanaInPage.Controls("txtSu" & CStr(1)).Select()

            nextFunc = True

        Catch ex As Exception
            ' Exceptions are passed on unchanged, so the caller decides how to report them.
            Throw
        End Try

    End Function

    '------------------------------------------------------------------------------
    '機能：テキストをクリアする
    '引数：なし
    '戻値：なし
    '備考：
    '------------------------------------------------------------------------------
    Private Sub txtClear()
        Dim wkFor As Integer
        Try
            ' Box names are numbered from 1, so loop index 0 to 14 maps to rows 1 to 15.
            For wkFor = 0 To 14
                With tanaInPage
                    .Controls("txtSyCode" & wkFor + 1).Text = Nothing
                    .Controls("txtSyName" & wkFor + 1).Text = Nothing
                    .Controls("txtTana" & wkFor + 1).Text = Nothing
                    .Controls("txtCho" & wkFor + 1).Text = Nothing
                    .Controls("txtSu" & wkFor + 1).Text = Nothing
                    .Controls("txtTanka" & wkFor + 1).Text = Nothing
                End With
            Next wkFor
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '------------------------------------------------------------------------------
    '機能：棚卸対象データを表示する
    '引数：なし
    '戻値：True - 正常終了、False - 異常終了
    '備考：
    '------------------------------------------------------------------------------
    Private Function 棚卸データDisp() As Boolean
        Dim strCheck As String

        '棚卸処理
        strCheck = Nothing

        ' The function is True whenever the steps finish without an exception, even when a check
        ' fails and a message box is shown instead; an exception goes to errProc and leaves the
        ' result at its default of False.
        Try
            '範囲指定処理
            If startEndCheck() = Nothing Then
                '商品棚卸ファイルにデータ登録
                strCheck = FZ60INS(selDate())
                ' FZ60INS returns Nothing when it succeeds; any other value is a message, which is
                ' shown at the end of this block.
                If strCheck = Nothing Then

                    ' The selected tab decides what is built: tab 0 is the entry sheet for
                    ' printing, tab 1 is the on-screen entry grid, and any other tab is the
                    ' summary list.
                    If tanaPage.SelectedIndex = 0 Then
                        '棚卸用紙作成開始処理
                        If get棚卸データ() = True Then
                            '棚卸記入表表示処理
                            If 棚卸記入表DispFunc() = True Then
                                toolStripDropDownPrint.Enabled = True
                                toolStripItemExcel.Enabled = True
                                Me.printView.Focus()
                            Else
                                errProc("frmTana-棚卸データDisp", "棚卸記入表表示に失敗しました")
                            End If
                        Else
                            ' When no stocktaking data is found, printing and export are switched
                            ' off and the old preview rows are removed, so nothing stale can be
                            ' printed.
                            toolStripDropDownPrint.Enabled = False
                            toolStripItemExcel.Enabled = False
                            printView.Items.Clear()
                        End If
                    ElseIf tanaPage.SelectedIndex = 1 Then
                        '棚卸データ入力処理
                        '棚卸用紙作成開始処理
                        If get棚卸データ() = True Then
                            '棚卸入力データ表示処理
                            If tanaInDisp() = True Then
                                toolStripItemUpd.Enabled = True
                                Me.tanaInPage.Controls("txtSu" & CStr(1)).Focus()
                            Else
                                errProc("frmTana-toolstripSearch_Click", "棚卸入力データ表示に失敗しました")
                            End If
                        Else
                            ' With no data for the entry grid, paging and update are switched off
                            ' so the empty grid cannot be saved or paged.
                            toolStripItemBack.Enabled = False
                            toolStripItemNext.Enabled = False
                            toolStripItemUpd.Enabled = False
                        End If
                    Else
                        '棚卸問題点表示処理
                        '01/09/27棚卸一覧の表示も追加
                        '棚卸用紙作成開始処理
                        If get棚卸データ() = True Then
                            If 棚卸一覧DispFunc() = True Then
                                toolStripDropDownPrint.Enabled = True
                                toolStripItemExcel.Enabled = True
                                Me.tanaPrintView.Focus()
                            Else
                                errProc("frmTana-toolstripSearch_Click", "棚卸一覧表表示に失敗しました")
                            End If
                        Else
                            toolStripDropDownPrint.Enabled = False
                            toolStripItemExcel.Enabled = False
                            tanaPrintView.Items.Clear()
                        End If
                    End If
                Else
                    MsgBox(strCheck, MsgBoxStyle.Information, "棚卸処理")
                End If
            Else
                MsgBox("範囲指定に誤りがあります。", MsgBoxStyle.Information, "棚卸処理")
            End If

            棚卸データDisp = True
        Catch ex As Exception
            errProc("frmTana-棚卸データDisp", ex.ToString)
        End Try

    End Function

    '------------------------------------------------------------------------------
    '機能：行番号を取得する
    '引数：TextBox - チェックする入力テキストボックス
    '戻値：行番号
    '備考：
    '------------------------------------------------------------------------------
    Private Function getGyoNo(ByVal TextBox As TextBox) As Integer

        Dim txtW As String
        Dim arrWk() As String = {}

        ' Stays 0 when the box name does not start with one of the six grid prefixes.
        getGyoNo = 0

        Try
            arrWk = {"txtSyCode", "txtSyName", "txtTana", "txtCho", "txtSu", "txtTanka"}

            For Each txtW In arrWk
                ' All digits are removed from the name before it is compared, so for example
                ' txtTanka12 becomes txtTanka, which matches the prefix; removing the prefix from
                ' the name then leaves 12.
                If txtW = Regex.Replace(TextBox.Name, "0|1|2|3|4|5|6|7|8|9", "") Then
                    getGyoNo = CInt(TextBox.Name.Replace(txtW, ""))
                    Exit For
                End If
            Next
        Catch ex As Exception
            errProc("frmTanaIn-getGyoNo", ex.ToString)
        End Try
    End Function

    '------------------------------------------------------------------------------
    '機能：戻る場合にフォーカスを持っていく関数
    '引数：TextBox 入力テキストボックス
    '      intGyoNo 行番号
    '戻値：True - 正常終了
    '備考：
    '------------------------------------------------------------------------------
    Private Function backSkip(ByVal textBox As TextBox, ByVal intGyoNo As Integer) As Boolean

        '数量テキストボックスから戻る時は、前の行の単価テキストボックスにフォーカスを移す
        Dim stInpText As New TextBox
        With textBox
            Try
                ' From a quantity box, focus goes back to the unit price of the row above, for
                ' example txtSu3 goes to txtTanka2. On row 1 there is no row above, so focus stays
                ' on txtSu1.
                If VB.Left(.Name, 5) = "txtSu" Then
                    If intGyoNo <> 1 Then
                        stInpText = CType(tanaInPage.Controls("txtTanka" & CStr(intGyoNo - 1)), TextBox)
                    Else
                        stInpText = CType(tanaInPage.Controls("txtSu" & CStr(1)), TextBox)
                    End If
                Else
                    ' From any box other than the quantity box, focus goes to the quantity box of
                    ' the same row, for example txtTanka3 goes to txtSu3.
                    stInpText = CType(tanaInPage.Controls("txtSu" & CStr(intGyoNo)), TextBox)
                End If

                With stInpText
                    ' All of the text in the target box is selected, so the next key press
                    ' replaces it.
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Select()
                End With

                backSkip = True
            Catch ex As Exception
                Throw
            End Try
        End With

    End Function

    '------------------------------------------------------------------------------
    '機能：棚卸入力データを配列に反映する
    '引数：なし
    '戻値：なし
    '備考：
    '------------------------------------------------------------------------------
    Private Sub arraySet()
        Dim rowCount, fz60Count As Integer
        rowCount = 0
        fz60Count = 0
        Try
            '現在の行の入力済みを無条件に配列に入れる
            For rowCount = 1 To 15
                For fz60Count = 0 To FZ60ArrayList.Count - 1
                    ' A row is matched to a record by both product code and shelf; rows with an
                    ' empty code are skipped, so blank rows at the end of the last page change
                    ' nothing.
                    If Not Me.tanaInPage.Controls("txtSyCode" & CStr(rowCount)).Text = Nothing _
                        AndAlso FZ60ArrayList(fz60Count).FZ60020R = Me.tanaInPage.Controls("txtSyCode" & CStr(rowCount)).Text _
                        AndAlso FZ60ArrayList(fz60Count).FZ60040R = Me.tanaInPage.Controls("txtTana" & CStr(rowCount)).Text Then

                        ' A quantity that is not numeric, including an empty box, is replaced by 0
                        ' on screen, and that 0 is then stored in the record.
                        If Not VB.IsNumeric(tanaInPage.Controls("txtSu" & CStr(rowCount)).Text) Then
                            Me.tanaInPage.Controls("txtSu" & CStr(rowCount)).Text = 0
                        End If
                        FZ60ArrayList(fz60Count).FZ60050R = Me.tanaInPage.Controls("txtSu" & CStr(rowCount)).Text

                        If Not VB.IsNumeric(tanaInPage.Controls("txtTanka" & CStr(rowCount)).Text) Then
                            Me.tanaInPage.Controls("txtTanka" & CStr(rowCount)).Text = 0
                        End If
                        ' A unit price of 0 or less is not stored, so a blank or zero price box
                        ' keeps the price the record already had. Under Option Strict Off, the box
                        ' text is converted to a number for this comparison.
                        If Me.tanaInPage.Controls("txtTanka" & CStr(rowCount)).Text > 0 Then
                            FZ60ArrayList(fz60Count).FZ60060R = Me.tanaInPage.Controls("txtTanka" & CStr(rowCount)).Text
                        End If
                        ' Only the first record with a matching product code and shelf is updated.
                        ' Later records with the same code and shelf keep their values.
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Returns the unit price of the first record in FZ60ArrayList with the given product code,
    ''' whatever its shelf. When no record matches, the result is the Single default of 0.
    ''' </summary>
    Private Function 商品棚卸単価(ByVal syCode As String) As Single
        Dim fz60Count As Long
        fz60Count = 0

        Try
            For fz60Count = 0 To FZ60ArrayList.Count - 1
                If syCode = FZ60ArrayList(fz60Count).FZ60020R Then
                    商品棚卸単価 = FZ60ArrayList(fz60Count).FZ60060R
                    Exit For
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' One row of the per-date summary: the stocktaking date, how many of that date's records have
    ''' a nonzero quantity, and how many records that date has in total.
    ''' </summary>
    Structure listData
        Dim listDate As String
        Dim listSu As Long
        Dim listTotal As Long
    End Structure
    '------------------------------------------------------------------------------
    '機能：棚卸入力行のgotfocus時色調整
    '引数：intGyoNo - 行番号
    '戻値：True - 正常終了
    '備考：
    '------------------------------------------------------------------------------
    Private Function tanaGyoColor(ByVal intGyoNo As Integer) As Boolean
        Dim rowCount As Integer
        Dim txtArr() As String
        Dim txtW As String


        rowCount = 0

        ' These are the six box prefixes that make up one grid row.
        txtArr = {"txtSyCode", "txtSyName", "txtTana", "txtCho", "txtSu", "txtTanka"}

        Try
            For rowCount = 1 To 15
                ' Only row intGyoNo is highlighted; every other row is reset to the normal control
                ' colour. A value outside 1 to 15, such as the 0 from getGyoNo, resets all rows.
                If rowCount = intGyoNo Then
                    For Each txtW In txtArr
                        tanaInPage.Controls(txtW & CStr(rowCount)).BackColor = Color.AliceBlue
                    Next
                Else
                    For Each txtW In txtArr
                        tanaInPage.Controls(txtW & CStr(rowCount)).BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                    Next
                End If
            Next rowCount

            tanaGyoColor = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    '------------------------------------------------------------------------------
    '機能：棚卸日ごとの入力件数一覧を表示する
    '引数：なし
    '戻値：なし
    '備考：
    '------------------------------------------------------------------------------
    Private Function listDisp() As String
        Dim listCount As Long
        Dim ltArrayList As ArrayList
        Dim content As ListViewItem

        ltArrayList = New ArrayList
        listCount = 0

        Try
            ' The list view is cleared in both branches, so old rows are never left next to new
            ' ones.
            If listDataSet(ltArrayList) = True Then
                tanaView.Items.Clear()
                For listCount = 0 To ltArrayList.Count - 1
                    content = New ListViewItem
                    With Me.tanaView
                        content.Text = CStr(ltArrayList(listCount).listDate)
                        content.SubItems.Add(ltArrayList(listCount).listSu)
                        content.SubItems.Add(ltArrayList(listCount).listTotal)

                        .Items.Add(content)
                    End With
                Next
                ' The width changes only when there are 9 or more dates, that is when Count - 1 is
                ' greater than 7.
                If ltArrayList.Count - 1 > 7 Then
                    Me.tanaView.Width = 279
                End If
            Else
                tanaView.Items.Clear()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Function listDataSet(ByRef ltArrayList As ArrayList) As Boolean

        Dim listCount As Long
        Dim fz60Arr As ArrayList
        Dim fz60W As frmTana.listData
        Dim selSQLbuf As String
        Dim outFz60Buf As String
        Dim daySuTotal As Long
        Dim daySu As Long

        fz60Arr = New ArrayList
        selSQLbuf = Nothing
        outFz60Buf = Nothing
        listCount = 0
        daySu = 0
        daySuTotal = 0

        Try
            Cursor.Current = Cursors.WaitCursor
            ' Sorting by date puts each date's records next to each other, and the grouping loop
            ' below relies on that.
            selSQLbuf = "select * from FZ60 order by FZ60010"
            If FETCHCLS.fetchFZ60(selSQLbuf, fz60Arr) = True Then
                For listCount = 0 To fz60Arr.Count - 1
                    ' The first record starts the first date group.
                    If outFz60Buf = Nothing Then
                        outFz60Buf = fz60Arr(listCount).FZ60010R
                    End If
                    ' When the date changes, the finished group is added and the counters restart
                    ' with the current record. Example: dates A, A, B with quantities 5, 0, 3 give
                    ' (A, 1, 2) and then (B, 1, 1).
                    If outFz60Buf <> fz60Arr(listCount).FZ60010R Then
                        fz60W.listDate = outFz60Buf
                        fz60W.listSu = daySu
                        fz60W.listTotal = daySuTotal
                        ' fz60W is a Structure, so Add stores a boxed copy; reusing fz60W for the
                        ' next date does not change entries already added.
                        ltArrayList.Add(fz60W)

                        daySuTotal = 0
                        daySu = 0

                        outFz60Buf = fz60Arr(listCount).FZ60010R
                        daySuTotal = daySuTotal + 1
                        If fz60Arr(listCount).FZ60050R <> 0 Then
                            daySu = daySu + 1
                        End If

                    Else
                        daySuTotal = daySuTotal + 1
                        If fz60Arr(listCount).FZ60050R <> 0 Then
                            daySu = daySu + 1
                        End If
                    End If
                Next

                ' The last date group is added after the loop, because no further change of date
                ' will trigger it. If the query returned no rows, this still adds one entry with
                ' no date and zero counts.
                fz60W.listDate = outFz60Buf
                fz60W.listSu = daySu
                fz60W.listTotal = daySuTotal
                ltArrayList.Add(fz60W)

            Else
                listDataSet = False
            End If

            listDataSet = True

        Catch ex As Exception
            Throw
        Finally
            ' Runs even when an exception is thrown, so the wait cursor is always restored here.
            Cursor.Current = Cursors.Default
        End Try

    End Function
    '------------------------------------------------------------------------------
    '機能：商品棚卸ファイルの存在チェック
    '            FZ60にデータがある場合は、「棚卸版を作成」へ移行
    '            FZ60にデータがない同一のデータを作ったんでデータ抽出へ行く。
    '引数：
    '戻値：
    '備考：
    '------------------------------------------------------------------------------
    Private Function tanaDataExist() As Boolean

        Dim arrayFZ60 As ArrayList
        Dim ix As Long
        Dim dayTotal As Long
        Dim selSQLbuf As String


        ix = 0
        dayTotal = 0
        selSQLbuf = Nothing

        Try
            arrayFZ60 = New ArrayList()
            Cursor.Current = Cursors.WaitCursor

            ' Any single quote in the selected date is doubled so that it stays inside the SQL
            ' string literal.
            selSQLbuf = "select * from FZ60 where FZ60010 = '" & Replace(selDate(), "'", "''") & "'"
            If FETCHCLS.fetchFZ60(selSQLbuf, arrayFZ60) = True Then
                For ix = 0 To arrayFZ60.Count - 1
                    ' Quantities are added up rather than records counted, so a date whose records
                    ' all have a quantity of 0 counts as having no data.
                    dayTotal += arrayFZ60(ix).FZ60050R
                Next ix
            End If

            If dayTotal > 0 Then
                tanaDataExist = True
            Else
                tanaDataExist = False
            End If

            Cursor.Current = Cursors.Default

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills the given ToolStrip in this order: search, print dropdown, Excel, separator, back,
    ''' next, separator, update, separator, close. Icons are loaded from the icons folder under the
    ''' application path, and a missing file ends up in errProc.
    ''' </summary>
    Private Sub toolStripMenuSet(ByVal toolStripName As System.Windows.Forms.ToolStrip)
        Try
            With toolStripItemSearch
                .Text = "検索(&S)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/page_find.gif")
            End With

            ' Items are added in display order, so the order of these Add calls decides the
            ' left-to-right layout of the buttons.
            toolStripName.Items.Add(toolStripItemSearch)

            toolStripItemPrint.Text = "印刷(&I)"
            toolStripItemPrintPreView.Text = "プレビュー(&V)"

            With toolStripDropDownPrint
                .Text = "印刷(&P)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_print.gif")
                ' Print and preview are sub-items of the print dropdown, not buttons of their own
                ' on the toolbar.
                .DropDownItems.Add(toolStripItemPrint)
                .DropDownItems.Add(toolStripItemPrintPreView)
            End With

            toolStripName.Items.Add(toolStripDropDownPrint)

            With toolStripItemExcel
                .Text = "エクセル(&X)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/table.gif")
            End With

            toolStripName.Items.Add(toolStripItemExcel)
            toolStripName.Items.Add(toolStripSepLeft)

            With toolStripItemBack
                .Text = "戻る(&B)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/page_left.gif")
            End With

            toolStripName.Items.Add(toolStripItemBack)

            With toolStripItemNext
                .Text = "進む(&N)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/page_right.gif")
            End With

            toolStripName.Items.Add(toolStripItemNext)
            toolStripName.Items.Add(toolStripSepMid)

            With toolStripItemUpd
                .Text = "更新(&U)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_refresh_blue.gif")
            End With

            toolStripName.Items.Add(toolStripItemUpd)
            toolStripName.Items.Add(toolStripSepRight)

            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_stop.gif")
            End With

            toolStripName.Items.Add(toolStripItemEnd)

            '----------------------------------------
            'EventHandler

            AddHandler toolStripItemSearch.Click, AddressOf toolstripSearch_Click
            ' Each call to this method adds these handlers again, so calling it twice would make
            ' every click run its handler twice.
            AddHandler toolStripItemPrint.Click, AddressOf toolstripPrintPut_Click
            AddHandler toolStripItemPrintPreView.Click, AddressOf toolstripPrintPreView_Click
            AddHandler toolStripItemExcel.Click, AddressOf toolstripExcel_Click
            AddHandler toolStripItemBack.Click, AddressOf toolstripBack_Click
            AddHandler toolStripItemNext.Click, AddressOf toolstripNext_Click
            AddHandler toolStripItemUpd.Click, AddressOf toolstripUpd_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click


        Catch ex As Exception
            errProc("frmTana-toolStripMenuSet", ex.ToString)
        End Try
    End Sub
End Class
