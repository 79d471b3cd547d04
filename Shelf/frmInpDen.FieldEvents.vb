' Handles mouse and keyboard events for fields of the slip entry form frmInpDen: the customer code
' box, the purchase, return and discount option buttons, the bill bank and due date fields, and
' shared handlers for detail-row text boxes. Lookups work by showing selector forms as
' non-top-level child controls added to this form. They are placed at (250,150), or at (150,150)
' in several handlers when frmDenSearch is visible. Before some selectors open, inpStat runs, and
' any non-Nothing string it returns is shown and blocks the action. Every handler except
' txtTrCode_PreviewKeyDown sends exceptions to errProc, tagged with its own name.
Option Explicit On 

Imports Shelf.COMMONMDL
Partial Public Class frmInpDen
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Opens frmBankSelect only after three gates pass in order: inpStat reports no error, the bill
    ''' amount in harKin5 is nonzero, and bkExist finds registered banks. An inpStat error sends
    ''' focus back to the customer code.
    ''' </summary>
    Private Sub harTgBkName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles harTgBkName.DoubleClick

        Dim errStat As String = Nothing                  'エラーステータス
        Try
            errStat = inpStat()                 'エラーステータス

            If errStat <> Nothing Then
                MsgBox(errStat, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "伝票入力")
                txtTrCode.Focus()               '取引先コードにフォーカス
            Else
                ' CLng raises on blank or non-numeric text, so an empty amount box ends in the
                ' Catch and errProc rather than in the message below.
                If CLng(harPage.Controls("harKin" & 5).Text) = 0 Then
                    MsgBox("手形金額が入力されていません", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "伝票入力")
                Else
                    If bkExist() Then
                        With frmBankSelect
                            .Owner = Me
                            ' TopLevel must be False before Controls.Add, because WinForms refuses
                            ' to add a top-level form as a child control.
                            .TopLevel = False
                            ' Uses a smaller X offset while the search form is showing.
                            If Not frmDenSearch.Visible Then
                                .Location = New Point(250, 150)
                            Else
                                .Location = New Point(150, 150)
                            End If
                            Me.Controls.Add(frmBankSelect)
                            .Show()
                            .BringToFront()
                        End With
                    Else
                        MsgBox("銀行が未登録です", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "伝票入力")
                    End If

                End If
            End If
        Catch ex As Exception
            errProc("frmInpDen-harTgBkName_DoubleClick", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' inpStat runs on every key press, navigation keys included, so an invalid header keeps the
    ''' user from leaving this field by keyboard.
    ''' </summary>
    Private Sub harTgBkName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles harTgBkName.KeyDown

        Dim errStat As String = Nothing    'エラーステータス
        Dim werStat As String = Nothing

        Try
            errStat = inpStat()
            If errStat <> Nothing Then
                MsgBox(errStat, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "伝票入力")
                txtTrCode.Focus()               '取引先コードにフォーカス
            Else

                ' Right arrow leaves only when the caret is at the end. For text "ABC",
                ' SelectionStart 3 moves focus to btnSave, while SelectionStart 2 just moves the
                ' caret.
                If e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Enter Or (e.KeyCode = Keys.Right And Len(harTgBkName.Text) = harTgBkName.SelectionStart) Then
                    btnSave.Focus()
                ElseIf e.KeyCode = Keys.F12 Or (e.KeyCode = Keys.Left And harTgBkName.SelectionStart = 0) Then
                    With harTgNo
                        .SelectionStart = 0                 '文字列選択
                        .SelectionLength = Len(.Text)       '       〃
                        .Focus()                            '手形No.にフォーカス
                    End With
                ElseIf e.KeyCode = Keys.F1 Or e.KeyCode = Keys.Down Then
                    If CLng(harPage.Controls("harKin" & 5).Text) = 0 Then
                        MsgBox("手形金額が入力されていません", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "伝票入力")
                    Else
                        If bkExist() Then
                            With frmBankSelect
                                .Owner = Me
                                .TopLevel = False
                                ' Unlike the double-click path, the position stays at (250,150)
                                ' whether or not frmDenSearch is visible.
                                .Location = New Point(250, 150)
                                Me.Controls.Add(frmBankSelect)
                                .Show()
                                .BringToFront()
                            End With
                        Else
                            MsgBox("銀行が未登録です", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "伝票入力")
                        End If
                    End If
                ElseIf e.KeyCode = Keys.F2 Then
                    ' F2 moves the caret to the end of the text, leaving nothing selected.
                    harTgBkName.SelectionStart = Len(harTgBkName.Text)
                End If
            End If

        Catch ex As Exception
            errProc("frmInpDen-harTgBkName_KeyDown", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the due date picker with no inpStat or amount check.
    ''' </summary>
    Private Sub harTgDate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles harTgDate.DoubleClick
        Try
            '手形期日選択
            With frmTgDate
                .Owner = Me
                .TopLevel = False
                .Location = New Point(250, 150)
                Me.Controls.Add(frmTgDate)
                .Show()
                .BringToFront()
            End With
        Catch ex As Exception
            errProc("frmInpDen-harTgDate_DoubleClick", ex.ToString)
        End Try
    End Sub

    '取引先コード：Enter・Tabで取引先マスタから名称・締日・税を表示、F1・↓・ダブルクリックで取引先検索
    Private Sub txtTrCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTrCode.KeyDown
        Dim tInfo As trInfo = Nothing
        Try
            ' Tab only arrives here because txtTrCode_PreviewKeyDown marks it as an input key.
            If e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Enter Or (e.KeyCode = Keys.Right And Len(txtTrCode.Text) = txtTrCode.SelectionStart) Then
                ' A blank or spaces-only code does something only on tab 2, where focus jumps to
                ' syuSyCode1. On other tabs focus stays put.
                If Trim(txtTrCode.Text) = Nothing Then
                    '出庫先は省略できる
                    If DenTab.SelectedIndex = 2 Then syuPage.Controls("syuSyCode1").Select()
                ElseIf fetchTkData(Trim(txtTrCode.Text), tInfo) Then
                    ' fetchTkData returned True, so tInfo is handed to tkDataSet.
                    tkDataSet(tInfo)
                Else
                    MsgBox("取引先が未登録です", MsgBoxStyle.Exclamation, "伝票入力")
                    ' Selecting the rejected code lets the next keystrokes replace it.
                    txtTrCode.SelectAll()
                End If
            ElseIf e.KeyCode = Keys.F1 Or e.KeyCode = Keys.Down Then
                ' F1 and Down reuse the double-click handler. The KeyEventArgs passes as the
                ' EventArgs parameter.
                txtTrCode_DoubleClick(sender, e)
            ElseIf e.KeyCode = Keys.F2 Then
                txtTrCode.SelectionStart = Len(txtTrCode.Text)
            End If
        Catch ex As Exception
            errProc("frmInpDen-txtTrCode_KeyDown", ex.ToString)
        End Try
    End Sub

    Private Sub txtTrCode_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTrCode.DoubleClick
        Try
            ' The customer selector opens only when tkDataExist(intExistIndex) is True.
            If tkDataExist(intExistIndex) Then
                With frmTkSelect
                    .Owner = Me
                    .TopLevel = False
                    If Not frmDenSearch.Visible Then
                        .Location = New Point(250, 150)
                    Else
                        .Location = New Point(150, 150)
                    End If
                    Me.Controls.Add(frmTkSelect)
                    .Show()
                    .BringToFront()
                End With
            Else
                MsgBox("取引先が未登録です", MsgBoxStyle.Exclamation, "伝票入力")
            End If
        Catch ex As Exception
            errProc("frmInpDen-txtTrCode_DoubleClick", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Without IsInputKey, Tab would move focus before KeyDown fired, and confirming a code with
    ''' Tab would never run.
    ''' </summary>
    Private Sub txtTrCode_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txtTrCode.PreviewKeyDown
        'Tabキーも取引先の確定に使う
        If e.KeyCode = Keys.Tab Then e.IsInputKey = True
    End Sub

    Private Sub txtTrCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTrCode.GotFocus
        Try
            '明細行の反転を解除して全選択
            gyoColorDefult()
            ' Selecting the whole code makes typing replace it, and the status bar shows how to
            ' open the search.
            txtTrCode.SelectAll()
            ToolStripStatusLabelInfo.Text = "ダブルクリック又は「F1」「↓」キーで取引先検索フォームを表示します"
        Catch ex As Exception
            errProc("frmInpDen-txtTrCode_GotFocus", ex.ToString)
        End Try
    End Sub

    Private Sub txtTrCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTrCode.TextChanged
        Try
            'コードが変わったら前の取引先の名称・締日・税は消す（確定で表示し直す）
            txtTrName.Text = Nothing
            txtTrShime.Text = Nothing
            txtTrYaku.Text = Nothing
            txtTrZei.Text = Nothing
        Catch ex As Exception
            errProc("frmInpDen-txtTrCode_TextChanged", ex.ToString)
        End Try
    End Sub

    '仕入・返品・値引の選択後は明細入力へ
    Private Sub opUri_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opUri.Click, opHen.Click, opNebiki.Click
        Try
            ' VB compares "" equal to Nothing, so an empty code returns focus to the code box.
            ' Otherwise focus goes to the first purchase detail row, shiSyCode1.
            If txtTrCode.Text = Nothing Then
                txtTrCode.Select()
            Else
                shiPage.Controls("shiSyCode1").Select()
            End If
        Catch ex As Exception
            errProc("frmInpDen-opUri_Click", ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Selects the full text of the clicked text box and gives it focus.
    ''' </summary>
    Private Sub TextBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' TryCast returns Nothing for a non-TextBox sender, and the With block then raises into
        ' errProc.
        Dim callForm As TextBox = TryCast(sender, TextBox)

        Try

            With callForm
                .SelectionStart = 0                 '文字列選択
                .SelectionLength = Len(.Text)       '       〃
                .Select()                           '対象コントロールにフォーカス

            End With


        Catch ex As Exception
            errProc("frmInpDen-TextBox_MouseDown", ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Opens the product or remark selector for the detail-row text box that was double-clicked.
    ''' The box is recognised by its name, and its row number from getGyoNo goes to the selector.
    ''' Tabs 0 and 1 need a customer code first, while tab 2 does not. Remark fields also pass a
    ''' per-tab check before frmBikoSelect opens.
    ''' </summary>
    Private Sub TextBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim callForm As TextBox = TryCast(sender, TextBox)
        Dim errStat As String = Nothing                     'エラーステータス
        Dim gyoNo As Integer = 0
        Dim strTemp As New TextBox
        Dim errMsgTab() As String = New String() {}         'エラーメッセージ用配列（取引先・仕入先・出荷先）
        Try
            ' Read by DenTab.SelectedIndex in the messages below, and only at index 0 or 1.
            errMsgTab = New String() {"仕入先", "仕入先"}
            ' The untrimmed text is tested here, so a code of "  " passes on tabs 0 and 1.
            If (DenTab.SelectedIndex <= 1 And txtTrCode.Text <> Nothing) Or DenTab.SelectedIndex = 2 Then
                gyoNo = getGyoNo(callForm)
                ' Product code boxes are matched by a 9-character name prefix, such as
                ' "shiSyCode3" on tab 0.
                If Microsoft.VisualBasic.Left(callForm.Name, 9) = "shiSyCode" Or Microsoft.VisualBasic.Left(callForm.Name, 9) = "syuSyCode" Then
                    If syDataExist Then
                        分類データIndex作成()
                        With frmSySelect
                            .Owner = Me
                            .TopLevel = False
                            If Not frmDenSearch.Visible Then
                                .Location = New Point(250, 150)
                            Else
                                .Location = New Point(150, 150)
                            End If
                            Me.Controls.Add(frmSySelect)
                            ' gyoNo tells the selector which detail row to fill.
                            .Show(gyoNo, False, False)
                            .BringToFront()
                        End With
                    Else
                        MsgBox("商品が未登録です", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "伝票入力")
                    End If

                ElseIf Microsoft.VisualBasic.Left(callForm.Name, 8) = "harBikoh" Or Microsoft.VisualBasic.Left(callForm.Name, 8) = "syuBikoh" Or callForm.Name = "shiBikoh" Then
                    If DenTab.SelectedIndex = 1 Then
                        ' Tab 1 checks only the trimmed code. A code of "  " gets past the test
                        ' above but stops here.
                        If Trim(txtTrCode.Text) = Nothing Then
                            MsgBox(errMsgTab(DenTab.SelectedIndex) & "が入力されていません", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "伝票入力")
                            Exit Sub
                        End If
                    Else
                        ' Tabs 0 and 2 use the full inpStat check. On an error, focus goes to row
                        ' 1 of that tab's product codes and the selector stays closed.
                        errStat = inpStat()
                        If errStat <> Nothing Then
                            MsgBox(errStat, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "伝票入力")
                            If DenTab.SelectedIndex = 0 Then
                                shiPage.Controls("shiSyCode" & 1).Focus()
                            ElseIf DenTab.SelectedIndex = 2 Then
                                syuPage.Controls("syuSyCode" & 1).Focus()
                            End If
                            Exit Sub
                        End If
                    End If

                    If bkDataExist Then
                        With frmBikoSelect
                            .Owner = Me
                            .TopLevel = False
                            If Not frmDenSearch.Visible Then
                                .Location = New Point(250, 150)
                            Else
                                .Location = New Point(150, 150)
                            End If
                            Me.Controls.Add(frmBikoSelect)
                            .Show(gyoNo)
                            .BringToFront()
                        End With
                    Else
                        MsgBox("備考が未登録です", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "伝票入力")
                    End If
                End If

            Else
                ' Reached on tab 0 or 1 when the customer code is empty.
                MsgBox(errMsgTab(DenTab.SelectedIndex) & "が選択されていません", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "伝票入力")
                txtTrCode.Focus()
            End If

        Catch ex As Exception
            errProc("frmInpDen-TextBox_DoubleClick", ex.ToString)
        End Try

    End Sub
End Class
