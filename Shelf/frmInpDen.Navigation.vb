' Moves keyboard focus, highlights rows and runs the button and toolbar actions for a slip entry
' form with three tabs, selected by DenTab.SelectedIndex 0, 1 and 2. Each row's controls are named
' with a prefix plus a row number. The focus handlers get the row from the name with getGyoNo,
' highlight that row's label, select the text and set a status hint through msgDisp. backSkip and
' backSkipLeft find the previous control by building its name and looking it up in the page's
' Controls. The helpers rethrow, so the calling handler's Catch reports the error through errProc,
' and helper calls that return False are reported there too.
Imports AxFBR
Imports System.Text.RegularExpressions
Partial Public Class frmInpDen
    Inherits System.Windows.Forms.Form

#Region "共通関数"
    'フォーカスが当たった時に全選択
    Private Sub TextBox_PreviewKeyDown(ByVal sender As System.Object, _
           ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)

        ' TryCast gives Nothing when sender is not a TextBox; the ttl.Name access then throws, and
        ' the Catch below passes that to errProc.
        Dim ttl As TextBox = TryCast(sender, TextBox)
        Try
            'システムでタブキーとして認識するキーを設定する
            If (Strings.Left(ttl.Name, 9) = "shiSyCode" Or _
                Strings.Left(ttl.Name, 5) = "shiSu" Or _
                Strings.Left(ttl.Name, 8) = "shiTanka" Or _
                Strings.Left(ttl.Name, 6) = "shiKin" Or _
                Strings.Left(ttl.Name, 6) = "harKin" Or _
                Strings.Left(ttl.Name, 9) = "syuSyCode" Or _
                Strings.Left(ttl.Name, 5) = "syuSu") And e.KeyCode = Windows.Forms.Keys.Tab Then
                ' Marking Tab as an input key stops WinForms from moving focus in tab order, so
                ' the control's KeyDown sees Tab. Only names with the listed prefixes qualify. For
                ' example, "shiTan3" fails the 8-character "shiTanka" test because its Left(8) is
                ' "shiTan3".
                e.IsInputKey = True
            End If
        Catch ex As Exception
            errProc("frmInpDen-TextBox_PreviewKeyDown", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only for text boxes attached with AddHandler. Order
    ''' matters: the label and row highlight come first, then the whole text is selected, then the
    ''' status hint is set.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ttl As TextBox = TryCast(sender, TextBox)
        ' Stays 0 when the name is not in getGyoNo's list; then no label matches i and every label
        ' is reset to the Control colour.
        Dim GyoNo As Integer = 0
        Dim i As Integer = 0

        Try
            '行取得
            GyoNo = getGyoNo(ttl)

            'ラベルの色を変える
            Select Case DenTab.SelectedIndex
                ' Tab 0 and tab 2 have 10 row labels and tab 1 has 8; the loop bounds must match
                ' the label names that exist, or Controls(...) gives Nothing and the BackColor
                ' assignment throws.
                Case 0
                    For i = 1 To 10
                        If i = GyoNo Then
                            shiPage.Controls("lbShiGyo" & i).BackColor = Color.Crimson
                        Else
                            shiPage.Controls("lbShiGyo" & i).BackColor = Color.FromKnownColor(KnownColor.Control)
                        End If
                    Next
                    If Not shiGyoColor(GyoNo) Then
                        errProc("frmInpDen-TextBox_GotFocus", "行反転処理に失敗しました")
                    End If
                Case 1
                    For i = 1 To 8
                        If i = GyoNo Then
                            harPage.Controls("lbHarGyo" & i).BackColor = Color.Crimson
                        Else
                            harPage.Controls("lbHarGyo" & i).BackColor = Color.FromKnownColor(KnownColor.Control)
                        End If
                    Next
                    If Not harGyoColor(GyoNo) Then
                        errProc("frmInpDen-TextBox_GotFocus", "行反転処理に失敗しました")
                    End If
                Case 2
                    For i = 1 To 10
                        If i = GyoNo Then
                            syuPage.Controls("lbSyuGyo" & i).BackColor = Color.Crimson
                        Else
                            syuPage.Controls("lbSyuGyo" & i).BackColor = Color.FromKnownColor(KnownColor.Control)
                        End If
                    Next
                    If Not syuGyoColor(GyoNo) Then
                        errProc("伝票入力-TextBox_GotFocus", "行反転処理に失敗しました")
                    End If
            End Select

            '全選択
            With ttl
                ' Selecting from 0 to Len(Text) highlights the whole entry, so typing replaces the
                ' old value.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

            'メッセージ表示
            msgDisp(ttl)
        Catch ex As Exception
            errProc("frmInpDen-TextBox_GotFocus", ex.ToString)
        End Try
    End Sub

    'コントロール名末尾に付いている行数取得
    Private Function getGyoNo(ByVal TextBox As TextBox) As Integer
        Dim ReplaceStr As String
        Dim Strs As String() = {}
        getGyoNo = 0
        Try
            ' The name with every digit removed must equal one whole entry here. For example,
            ' "shiTanka3" strips to "shiTanka", which matches "shiTanka" but not "shiTan". The
            ' remaining "3" becomes 3, and "syuSu10" gives 10. If no entry matches, the function
            ' returns 0. Row numbers only work for names in this list.
            Strs = {"shiSyCode", "shiSyName", "shiKikaku", "shiSu", "shiTan", "shiTanka", "shiKin", "shiZei", "shiTana", "harBikoh", "harKin", _
                    "syuSyCode", "syuSyName", "syuKikaku", "syuSu", "syuTan", "syuTana", "syuBikoh"}
            For Each st As String In Strs
                If st = Regex.Replace(TextBox.Name, "0|1|2|3|4|5|6|7|8|9", "") Then
                    ' Replace removes every occurrence of the prefix. The CType conversion throws
                    ' if what is left is not an integer.
                    Return CType(TextBox.Name.Replace(st, ""), Integer)
                End If
            Next
        Catch ex As Exception
            ' Rethrows with the original stack, so the caller's errProc call reports the real
            ' failure point.
            Throw
        End Try
    End Function

    '戻り時のスキップ処理
    Private Function backSkip(ByVal textBox As TextBox, ByVal intGyoNo As Integer) As Boolean
        ' tb starts as a new TextBox that is not on the form. When no branch below matches, the
        ' final selection block acts on this box and not on Nothing.
        Dim tb As New TextBox
        Try
            ' Tab 0 back-tabs only through the code, quantity, unit-price and amount columns
            ' (shiSyCode, shiSu, shiTanka, shiKin). From shiSyCode it goes to the previous row's
            ' shiKin, or to txtTrCode on row 1.
            If DenTab.SelectedIndex = 0 Then
                If Strings.Left(textBox.Name, 5) = "shiSu" Then
                    tb = CType(shiPage.Controls("shiSyCode" & intGyoNo), TextBox)
                ElseIf Strings.Left(textBox.Name, 8) = "shiTanka" Then
                    tb = CType(shiPage.Controls("shiSu" & intGyoNo), TextBox)
                ElseIf Strings.Left(textBox.Name, 6) = "shiKin" Then
                    tb = CType(shiPage.Controls("shiTanka" & intGyoNo), TextBox)
                ElseIf Strings.Left(textBox.Name, 9) = "shiSyCode" Then
                    If intGyoNo = 1 Then
                        tb = txtTrCode
                    Else
                        tb = CType(shiPage.Controls("shiKin" & intGyoNo - 1), TextBox)
                    End If
                End If
            ElseIf DenTab.SelectedIndex = 1 Then
                '支払
                If intGyoNo = 1 Then
                    ' Mid(name, 4, 5) reads the 5 characters after the 3-letter prefix, so
                    ' "harBikoh2" matches "Bikoh". Tab 1 alternates between harBikoh and harKin in
                    ' the same row, and goes back to the previous row's harKin.
                    If Mid(textBox.Name, 4, 5) = "Bikoh" Then
                        tb = txtTrCode
                    ElseIf Strings.Left(textBox.Name, 6) = "harKin" Then
                        tb = CType(harPage.Controls("harBikoh" & intGyoNo), TextBox)
                    End If
                Else
                    If Mid(textBox.Name, 4, 5) = "Bikoh" Then
                        tb = CType(harPage.Controls("harKin" & intGyoNo - 1), TextBox)
                    ElseIf Strings.Left(textBox.Name, 6) = "harKin" Then
                        tb = CType(harPage.Controls("harBikoh" & intGyoNo), TextBox)
                    End If
                End If
            ElseIf DenTab.SelectedIndex = 2 Then
                ' Tab 2 goes syuBikoh to syuSu to syuSyCode, then to the previous row's syuBikoh.
                ' On row 1 txtTrCode is selected directly, and tb stays the box that is not on the
                ' form.
                If Mid(textBox.Name, 4, 5) = "Bikoh" Then
                    '同じ行の処理数にフォーカス
                    tb = CType(syuPage.Controls("syuSu" & intGyoNo), TextBox)
                    With tb
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Select()
                    End With
                ElseIf Strings.Left(textBox.Name, 5) = "syuSu" Then
                    '同じ行の出庫処コードにフォーカス
                    tb = CType(syuPage.Controls("syuSyCode" & intGyoNo), TextBox)
                ElseIf Strings.Left(textBox.Name, 9) = "syuSyCode" Then
                    '前行が有る場合は前行の備考にフォーカス、無い場合は得意処コード
                    If intGyoNo > 1 Then
                        tb = CType(syuPage.Controls("syuBikoh" & intGyoNo - 1), TextBox)
                        With tb
                            .SelectionStart = 0
                            .SelectionLength = Len(.Text)
                            .Select()
                        End With
                    Else
                        txtTrCode.Select()
                    End If

                End If
            End If

            'バックタブ処理
            With tb
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Select()
            End With
            ' Returns True whenever no exception occurs, including when nothing matched.
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    '戻り時のスキップ処理（左）
    Private Function backSkipLeft(ByVal textBox As TextBox, ByVal intGyoNo As Integer) As Boolean
        ' Same unplaced starting box as in backSkip, so a name with no match leaves focus where it
        ' is.
        Dim tb As New TextBox
        Try
            ' Unlike backSkip, this walks every tab 0 column right to left. shiTanka is tested
            ' before shiTan because "shiTanka3".Left(6) is also "shiTan", so swapping the two
            ' tests would send shiTanka to shiSu.
            If DenTab.SelectedIndex = 0 Then
                If Strings.Left(textBox.Name, 6) = "shiKin" Then
                    tb = CType(shiPage.Controls("shiTanka" & intGyoNo), TextBox)
                ElseIf Strings.Left(textBox.Name, 8) = "shiTanka" Then
                    tb = CType(shiPage.Controls("shiTan" & intGyoNo), TextBox)
                ElseIf Strings.Left(textBox.Name, 6) = "shiTan" Then
                    tb = CType(shiPage.Controls("shiSu" & intGyoNo), TextBox)
                ElseIf Strings.Left(textBox.Name, 5) = "shiSu" Then
                    tb = CType(shiPage.Controls("shiKikaku" & intGyoNo), TextBox)
                ElseIf Strings.Left(textBox.Name, 9) = "shiKikaku" Then
                    tb = CType(shiPage.Controls("shiSyName" & intGyoNo), TextBox)
                ElseIf Strings.Left(textBox.Name, 9) = "shiSyName" Then
                    tb = CType(shiPage.Controls("shiSyCode" & intGyoNo), TextBox)
                ElseIf Strings.Left(textBox.Name, 9) = "shiSyCode" Then
                    If intGyoNo = 1 Then
                        tb = txtTrCode
                    Else
                        tb = CType(shiPage.Controls("shiKin" & intGyoNo - 1), TextBox)
                    End If
                End If
            ElseIf Strings.Left(textBox.Name, 8) = "syuBikoh" Then
                tb = CType(syuPage.Controls("syuSu" & intGyoNo), TextBox)
            ElseIf Strings.Left(textBox.Name, 5) = "syuSu" Then
                tb = CType(syuPage.Controls("syuSyCode" & intGyoNo), TextBox)
            ElseIf Strings.Left(textBox.Name, 9) = "syuSyCode" Then
                If intGyoNo = 1 Then
                    tb = txtTrCode
                Else
                    tb = CType(syuPage.Controls("syuBikoh" & intGyoNo - 1), TextBox)
                End If
            End If

            'バックタブ処理
            With tb
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Select()
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    '入力した最後の行を取得する
    Private Function getLastInpGyoNo() As Integer
        ' Holds the highest row seen so far whose checked field is numeric.
        Dim i As Integer = 0
        Dim inpCnt As Integer = 0
        ' Returns the last filled row, not how many rows are filled: if rows 1 and 3 are numeric,
        ' the result is 3. It returns 0 when none are. Empty text is not numeric.
        Try
            If DenTab.SelectedIndex = 0 Then
                '仕入
                For i = 1 To 10
                    If IsNumeric(shiPage.Controls("shiKin" & i).Text) Then
                        inpCnt = i
                    End If
                Next
            ElseIf DenTab.SelectedIndex = 1 Then
                '支払
                For i = 1 To 8
                    If IsNumeric(harPage.Controls("harKin" & i).Text) Then
                        inpCnt = i
                    End If
                Next
            Else
                For i = 1 To 10
                    If IsNumeric(syuPage.Controls("syuSu" & i).Text) Then
                        inpCnt = i
                    End If
                Next
            End If

            Return inpCnt

        Catch ex As Exception
            Throw
        End Try
    End Function

    '商品名、備考在庫数にフォーカスが当たった場合にメッセージを表示する
    Private Sub msgDisp(ByVal textBox As TextBox)
        Dim str As String = Nothing
        ' Called outside the Try, so a getGyoNo exception reaches the caller directly; the Catch
        ' below rethrows anyway.
        Dim GyoNo As Integer = getGyoNo(textBox)
        Try
            ' Strips digits like getGyoNo, so the suffix tests see "shiSyCode" and not
            ' "shiSyCode4".
            str = Regex.Replace(textBox.Name, "0|1|2|3|4|5|6|7|8|9", "")
            ' A code field on row 2 or later gets a hint that also mentions Esc for writing the
            ' slip. Row 1 gets the back-tab hint, because it has no earlier row.
            If Strings.Right(str, 6) = "SyCode" Then
                If GyoNo > 1 Then
                    ToolStripStatusLabelInfo.Text = "ダブルクリック又は「F1」「↓」キーで商品検索フォームを表示します、;「Esc」キーで伝票書込みを行います"
                Else
                    ToolStripStatusLabelInfo.Text = "ダブルクリック又は「F1」「↓」キーで商品検索フォームを表示します、「F12」「←」キーでバックタブします"
                End If
            ElseIf Strings.Right(str, 5) = "Bikoh" Then
                ToolStripStatusLabelInfo.Text = "ダブルクリック又は「F1」「↓」キーで備考検索フォームを表示します、「F12」「←」キーでバックタブします"
            Else
                ToolStripStatusLabelInfo.Text = "「F12」「←」キーでバックタブします"
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "ボタンクリック"
    '前伝票表示ボタン押下時
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' The four navigation handlers share one pattern: a False result and an exception both go
        ' to errProc, each with its own message.
        Try
            If backData() = False Then
                errProc("frmInpDen-btnBack_Click", "前伝票表示に失敗しました")
            End If
        Catch ex As Exception
            errProc("frmInpDen-btnBack_Click", ex.ToString)
        End Try
    End Sub

    '先頭伝票表示ボタン押下時
    Private Sub btnBackAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackAll.Click
        Try
            If backAllData() = False Then
                errProc("frmInpDen-btnBackAll_Click", "先頭伝票表示に失敗しました")
            End If
        Catch ex As Exception
            errProc("frmInpDen-btnBackAll_Click", ex.ToString)
        End Try
    End Sub

    '次伝票表示ボタン押下時
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            If nextData() = False Then
                errProc("frmInpDen-btnNext_Click", "次伝票表示に失敗しました")
            End If
        Catch ex As Exception
            errProc("frmInpDen-btnNext_Click", ex.ToString)
        End Try
    End Sub

    '最終伝票表示ボタン押下時
    Private Sub btnNextAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextAll.Click
        Try
            If nextAllData() = False Then
                errProc("frmInpDen-btnNextAll_Click", "最終伝票表示に失敗しました")
            End If
        Catch ex As Exception
            errProc("frmInpDen-btnNextAll_Click", ex.ToString)
        End Try
    End Sub

    '検索ボタンクリック
    Private Sub btnSearch_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            With frmDenSearch
                ' Shown as an MDI child of ShelfNeo; MdiParent places it in ShelfNeo's MDI area.
                .TopLevel = False
                ' The position is inside ShelfNeo's MDI client area, because the form is an MDI
                ' child there.
                .Location = New Point(500, 120)
                .MdiParent = ShelfNeo
                .Show()
                ' Raising the form keeps it visible above other MDI children when the button is
                ' pressed again.
                .BringToFront()
            End With
        Catch ex As Exception
            errProc("frmInpDen-btnSearch_Click", ex.ToString)
        End Try
    End Sub

    '書込みボタンキー押下時
    Private Sub btnSave_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnSave.KeyDown
        ' F12 or Left jumps back to the last filled row's amount or quantity. Left reaches this
        ' KeyDown only because btnSave_PreviewKeyDown marks arrow keys as input keys.
        Try
            If e.KeyCode = Windows.Forms.Keys.F12 Or e.KeyCode = Windows.Forms.Keys.Left Then
                If DenTab.SelectedIndex = 0 Then
                    ' With no row filled, the first row is focused.
                    shiPage.Controls("shiKin" & Math.Max(getLastInpGyoNo, 1)).Focus()
                ElseIf DenTab.SelectedIndex = 1 Then
                    ' getLastInpGyoNo is not clamped here. With no harKin row filled the name
                    ' becomes "harKin0", and Controls("harKin0") finds nothing.
                    harPage.Controls("harKin" & getLastInpGyoNo).Focus()
                Else
                    syuPage.Controls("syuSu" & Math.Max(getLastInpGyoNo, 1)).Focus()
                End If
            End If
        Catch ex As Exception
            errProc("frmInpDen-btnSave_KeyDown", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Making the four arrows input keys keeps them from moving focus off the button, and sends
    ''' them to btnSave_KeyDown.
    ''' </summary>
    Private Sub btnSave_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles btnSave.PreviewKeyDown
        Try
            '書込みボタンにフォーカスがある時の矢印キーを無効にする
            If e.KeyCode = Windows.Forms.Keys.Left Or _
               e.KeyCode = Windows.Forms.Keys.Right Or _
               e.KeyCode = Windows.Forms.Keys.Up Or _
               e.KeyCode = Windows.Forms.Keys.Down Then
                e.IsInputKey = True
            End If
        Catch ex As Exception
            errProc("frmInpDen-btnSave_PreviewKeyDown", ex.ToString)
        End Try
    End Sub

    '書込みボタンクリック
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim strAns As String = Nothing
            Dim custName() As String = {"仕入", "支払", "出庫"}
            Dim strFlg() As String = {"3", "4", "5"}
            Dim msg As String = Nothing
            Dim cfm As String = Nothing
            Dim strSql As String = Nothing
            Dim shori As String = Nothing

            '入力内容をチェックする
            strAns = inpStat()
            ' inpStat returns Nothing when the entry is valid, or a message to show in the warning
            ' box below.
            If strAns = Nothing Then
                '確認を行うか確認
                cfm = IniFileRead("Shelf", "Confirm", "", filePathName(FETCHCLS.GetAppPath(), "shelf_sys.ini"))
                If cfm = "On" Then
                    ' strFlg maps the tab index to the FZ50010 value. For tab 1 with slip 123 the
                    ' query is "select * from FZ50 where FZ50010 = '4' and FZ50050 = 123". A
                    ' matching row changes only the prompt wording, to overwrite rather than new
                    ' write.
                    strSql = "select * from FZ50 where FZ50010 = '" & strFlg(DenTab.SelectedIndex) & "'"
                    ' CLng throws on a non-numeric slip number; the outer Catch reports it.
                    strSql = strSql & " and FZ50050 = " & CLng(txtDenNo.Text)
                    If FETCHCLS.existCheck(strSql) Then
                        shori = "伝票上書き"
                    Else
                        shori = "伝票書込み"
                    End If
                    msg = MsgBox(shori & "を実行します、よろしいですか", _
                        MsgBoxStyle.YesNo Or MsgBoxStyle.Information, custName(DenTab.SelectedIndex) & "伝票")
                    ' Choosing No ends the handler without saving or any message.
                    If msg = vbYes Then
                        If dataSave() Then
                        Else
                            errProc("frmInpDen_btnSave_Click", "伝票書込みに失敗しました")
                        End If
                    End If
                Else
                    '伝票を書き込む（上書き）
                    If dataSave() Then
                    Else
                        errProc("frmInpDen_btnSave_Click", "伝票書込みに失敗しました")
                    End If
                End If
            Else
                MsgBox(strAns, MsgBoxStyle.Exclamation, custName(DenTab.SelectedIndex) & "伝票")
            End If
        Catch ex As Exception
            errProc("frmInpDen-btnSave_Click", ex.ToString)
        End Try
    End Sub

    '削除ボタンクリック
    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Try
            If Not dataDel() Then
                errProc("frmInpDen-btnDel_Click", "伝票削除に失敗しました")
            End If
        Catch ex As Exception
            errProc("frmInpDen-btnDel_Click", ex.ToString)
        End Try
    End Sub

    'クリアボタンクリック
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Indexed by DenTab.SelectedIndex, so it must keep one entry per tab in tab order.
        Dim custName() As String = {"仕入伝票", "支払伝票", "出庫伝票"}
        Dim msg As String = Nothing
        ' Stays Nothing when the box is unchecked; concatenating Nothing adds no text to the
        ' prompt.
        Dim allClr As String = Nothing
        Try
            If chkAllClr.Checked Then
                allClr = "全て"
            End If

            msg = MsgBox(custName(DenTab.SelectedIndex) & "を" & allClr & "クリアします、よろしいですか", _
                MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Shelf")
            If msg = vbYes Then
                ' The second argument passes the all-clear checkbox state to clrProc.
                If clrProc(0, chkAllClr.Checked) Then
                    ' After a successful clear, tabs 0 and 2 reset opUri to checked; tab 1 leaves
                    ' the option as it was.
                    If DenTab.SelectedIndex = 0 Or DenTab.SelectedIndex = 2 Then
                        opUri.Checked = True
                    End If
                Else
                    errProc("frmInpDen-btnClear_Click", "後処理に失敗しました。")
                End If
            End If
        Catch ex As Exception
            errProc("frmInpDen-btnClear_Click", ex.ToString)
        End Try
    End Sub
#End Region

#Region "ツールボタンクリック"
    'ツールボタン「前伝票」クリック
    Private Sub toolBtnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The toolbar handlers have no Handles clause, so they run only when attached with
        ' AddHandler. They use the same helpers as the matching form buttons.
        Try
            If backData() = False Then
                errProc("frmInpDen-btnBack_Click", "前伝票表示に失敗しました")
            End If
        Catch ex As Exception
            errProc("frmInpDen-toolBtnBack_Click", ex.ToString)
        End Try
    End Sub

    'ツールボタン「先頭伝票」クリック
    Private Sub toolBtnBackAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If backAllData() = False Then
                errProc("frmInpDen-toolBtnBackAll_Click", "先頭伝票表示に失敗しました")
            End If
        Catch ex As Exception
            errProc("frmInpDen-toolBtnBackAll_Click", ex.ToString)
        End Try
    End Sub

    'ツールボタン「次伝票」クリック
    Private Sub toolBtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If nextData() = False Then
                errProc("frmInpDen-toolBtnNext_Click", "次伝票表示に失敗しました")
            End If
        Catch ex As Exception
            errProc("frmInpDen-toolBtnNext_Click", ex.ToString)
        End Try
    End Sub
#End Region

End Class
