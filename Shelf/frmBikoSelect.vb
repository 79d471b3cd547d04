''' <summary>
''' Lists the remark texts stored in FS48 for the kind that matches frmInpDen's current DenTab page,
''' and copies the one the user picks by OK, double-click or Enter into the matching remark TextBox
''' on that page. The caller opens the form through Show(intGyoNo), which stores the row number used
''' to build the target control name on the second and third pages. A pick sets selBikoh and calls
''' BkDataSet, which writes the text, selects it and focuses the box, and then the form is disposed.
''' Cancel calls BkFocus, which only selects and focuses the existing text. Both methods choose the
''' same control by tab index, so page layout and control names must stay in step between them.
''' </summary>
Public Class frmBikoSelect

    ''' <summary>
    ''' Holds the remark exactly as shown in the list; nothing is trimmed or split.
    ''' </summary>
    Private selBikoh As String  ' 選択備考
    ''' <summary>
    ''' Row number taken from Show; it is appended to harBikoh or syuBikoh to name the target box,
    ''' and is unused on the first page, which has a single shiBikoh.
    ''' </summary>
    Private r_intGyoNo As Integer
    ' ****************************************************************
    ' *  frmBikoSelect_Load
    ' *  フォームロード
    ' ****************************************************************
    Private Sub frmBikoSelect_Load(sender As System.Object, e As System.EventArgs) _
        Handles MyBase.Load

        Dim strSQL As String = Nothing  ' SQL
        Dim Bikoh As New ArrayList       ' 備考
        Dim intJCnt As Integer = 0      ' ループカウンタ
        ' Indexed by DenTab.SelectedIndex, so tabs 0, 1 and 2 read FS48 rows whose FS48010 is 3, 4
        ' and 5; for tab 1 the query becomes select * from FS48 where FS48010 = '4' order by
        ' FS48020.
        Dim QryKubun() As String = {"3", "4", "5"}

        Try
            'コントロールサイズの制御
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            ' SQL設定
            strSQL = "select * from FS48 where FS48010 = '" & QryKubun(frmInpDen.DenTab.SelectedIndex) & "'"
            strSQL = strSQL & " order by FS48020"
            ' The list is filled only when fetchFS48 succeeds; otherwise it stays empty,
            ' SelectedIndex stays -1, and every pick shows the choose-a-remark message.
            If (FETCHCLS.fetchFS48(strSQL, Bikoh)) Then

                For intJCnt = 0 To Bikoh.Count - 1
                    biklist.Items.Add(Bikoh(intJCnt).FS48020R)
                Next

                With biklist
                    ' Preselects the first remark so Enter or OK works at once; with zero rows
                    ' this throws and the catch reports it through errProc.
                    .SelectedIndex = 0
                    .Focus()
                End With
            End If

        Catch ex As Exception
            Call errProc("frmBikohSelect_Load", ex.ToString)

        End Try
    End Sub

    ' ****************************************************************
    ' *  Show
    ' *  Show呼び出し
    ' ****************************************************************
    Public Shadows Sub Show(ByVal intGyoNo As Integer)
        ' The row number must be stored before MyBase.Show, since the pick handlers build control
        ' names from it; Load itself does not read it.
        Try
            ' 引数編集
            r_intGyoNo = intGyoNo
            ' フォームを表示する
            MyBase.Show()
        Catch ex As Exception
            Call errProc("frmbikoSelect_Show", ex.ToString)
        End Try
    End Sub

    ' ****************************************************************
    ' *  btnOk_Click
    ' *  OKボタン押下
    ' ****************************************************************
    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) _
        Handles btnOk.Click

        Try
            If biklist.SelectedIndex <> -1 Then
                selBikoh = biklist.Text
                ' There is no separate focus call here, because BkDataSet already selects the
                ' target box; it returns True or throws, so a pick that gets past it always closes
                ' the form.
                If BkDataSet() Then
                    ' フォームを閉じる
                    Me.Dispose()
                End If
            Else
                MsgBox("備考を選択してください", MsgBoxStyle.Information, "備考選択")
            End If
        Catch ex As Exception
            ' Exceptions are rethrown to the caller, while Load catches and reports its own.
            Throw
        End Try
    End Sub

    ' ****************************************************************
    ' *  btnCan_Click
    ' *  閉じるボタン押下
    ' ****************************************************************
    Private Sub btnCan_Click(sender As System.Object, e As System.EventArgs) _
        Handles btnCan.Click
        ' Cancel keeps the target box's current text and only selects it.
        Try
            ' フォーカスセット
            If BkFocus() Then
                ' フォームを閉じる
                Me.Dispose()
            Else
                Call errProc("frmBikoSelect-btnCan_Click", "フォーカスセットに失敗しました")
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' ****************************************************************
    ' *  biklist_DoubleClick
    ' *  リスト：ダブルクリック
    ' ****************************************************************
    Private Sub biklist_DoubleClick(sender As System.Object, e As System.EventArgs) _
        Handles biklist.DoubleClick
        Try
            If biklist.SelectedIndex <> -1 Then
                selBikoh = biklist.Text
                If BkDataSet() Then
                    ' フォームを閉じる
                    Me.Dispose()
                End If
            Else
                MsgBox("備考を選択してください", MsgBoxStyle.Information, "備考選択")
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' ****************************************************************
    ' *  biklist_KeyDown
    ' *  リスト：キー押下
    ' ****************************************************************
    Private Sub biklist_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) _
        Handles biklist.KeyDown
        Try
            ' Only Enter triggers a pick; other keys keep their normal list behaviour.
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                If biklist.SelectedIndex <> -1 Then
                    selBikoh = biklist.Text
                    If BkDataSet() Then
                        ' フォームを閉じる
                        Me.Dispose()
                    End If
                Else
                    MsgBox("備考を選択してください", MsgBoxStyle.Information, "備考選択")
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the target by DenTab.SelectedIndex: 0 writes shiBikoh on shiPage, 1 writes harBikoh
    ''' plus the row number on harPage, and any other index writes syuBikoh plus the row number on
    ''' syuPage; with row 3 on tab 2 the name is syuBikoh3.
    ''' </summary>
    Private Function BkDataSet() As Boolean
        Dim TextCtrl As New TextBox
        Try
            With frmInpDen
                If .DenTab.SelectedIndex = 0 Then
                    .shiPage.Controls.Item("shiBikoh").Text = selBikoh
                    TextCtrl = CType(.shiPage.Controls.Item("shiBikoh"), TextBox)
                    With TextCtrl
                        ' Selecting from 0 for the whole length highlights all of the new text, so
                        ' the next keystroke replaces it.
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Select()
                    End With
                ElseIf .DenTab.SelectedIndex = 1 Then
                    ' If no control has the built name, the lookup gives Nothing and setting Text
                    ' throws, which reaches the pick handler through the Throw below.
                    .harPage.Controls.Item("harBikoh" & CStr(r_intGyoNo)).Text = selBikoh
                    TextCtrl = CType(.harPage.Controls.Item("harBikoh" & CStr(r_intGyoNo)), TextBox)
                    With TextCtrl
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Select()
                    End With
                Else
                    .syuPage.Controls.Item("syuBikoh" & CStr(r_intGyoNo)).Text = selBikoh
                    TextCtrl = CType(.syuPage.Controls.Item("syuBikoh" & CStr(r_intGyoNo)), TextBox)
                    With TextCtrl
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Select()
                    End With
                End If
            End With

            BkDataSet = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Makes the same control choice as BkDataSet but leaves the text untouched; it applies only
    ''' whole-text selection and focus, then returns True or throws.
    ''' </summary>
    Private Function BkFocus() As Boolean
        Dim TextCtrl As New TextBox
        Try
            'フォーカス
            With frmInpDen
                If .DenTab.SelectedIndex = 0 Then
                    TextCtrl = CType(.shiPage.Controls.Item("shiBikoh"), TextBox)
                    With TextCtrl
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Select()
                    End With
                ElseIf .DenTab.SelectedIndex = 1 Then
                    TextCtrl = CType(.harPage.Controls.Item("harBikoh" & CStr(r_intGyoNo)), TextBox)
                    With TextCtrl
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Select()
                    End With
                Else
                    TextCtrl = CType(.syuPage.Controls.Item("syuBikoh" & CStr(r_intGyoNo)), TextBox)
                    With TextCtrl
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Select()
                    End With
                End If
            End With
            BkFocus = True
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
