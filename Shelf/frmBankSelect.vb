''' <summary>
''' Lists every row of the BANK table as a padded code plus name, and lets the user pick one with
''' the OK button, a double-click or Enter. The chosen bank name goes into the harTgBkName control
''' inside harGp on frmInpDen. All three pick handlers follow one path: strip the code from the list
''' text into selBank, call BankDataSet to copy it across, then call BankFocusSet to move focus
''' back, and only then dispose the form. Cancel skips the copy and only returns focus. selBank is
''' the one piece of state linking the pick handlers to BankDataSet.
''' </summary>
Public Class frmBankSelect

    ''' <summary>
    ''' Holds the bank name alone, without its code; each pick handler sets it just before
    ''' BankDataSet reads it.
    ''' </summary>
    Private selBank As String   ' 選択BANK名

    ' ****************************************************************
    ' *  frmBankSelect_Load
    ' *  フォームロード
    ' ****************************************************************
    Private Sub frmBankSelect_Load(sender As System.Object, e As System.EventArgs) _
        Handles MyBase.Load

        Dim strSQL As String = Nothing  ' SQL
        Dim Bank As New ArrayList       ' BANK
        Dim intJCnt As Integer = 0      ' ループカウンタ

        Try
            'コントロールサイズの制御
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            ' SQL設定
            strSQL = "select * from BANK order by BANKCODE"
            ' The list is filled only when fetchBANK reports success; otherwise it stays empty,
            ' SelectedIndex stays -1, and every pick attempt shows the select-a-bank message.
            If (FETCHCLS.fetchBANK(strSQL, Bank)) Then

                For intJCnt = 0 To Bank.Count - 1
                    ' Codes shorter than three characters are padded so the names line up: code 12
                    ' with name ABC becomes "12  ABC", and code 123 becomes "123 ABC".
                    bklist.Items.Add(Bank(intJCnt).BANKCODE_R.PadRight(3) & " " & Bank(intJCnt).BANKNAME_R)
                Next

                With bklist
                    ' Preselects the first row so Enter or OK works at once; if the fetch
                    ' succeeded with zero rows, this assignment throws and the catch below reports
                    ' it through errProc.
                    .SelectedIndex = 0
                    .Focus()
                End With
            End If

        Catch ex As Exception
            Call errProc("frmBankSelect_Load", ex.ToString)

        End Try
    End Sub

    ' ****************************************************************
    ' *  btnOk_Click
    ' *  OKボタン押下
    ' ****************************************************************
    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) _
        Handles btnOk.Click

        Dim Tmp() As String = New String(-1) {}

        Try
            ' Double-click and Enter in the list repeat this same sequence, so a change to the
            ' pick path must be made in all three handlers.
            If bklist.SelectedIndex <> -1 Then
                ' A limit of 2 splits only at the first space: "12  ABC" gives {"12", " ABC"}, and
                ' LTrim on the last part leaves "ABC".
                Tmp = Split(bklist.Text, " ", 2)
                ' The name is the text after the code and its padding, spaces in the name included.
                selBank = LTrim(Tmp(UBound(Tmp)))
                ' セット
                If BankDataSet() Then
                    ' フォーカスセット
                    If BankFocusSet() Then
                        ' フォームを閉じる
                        Me.Dispose()
                    Else
                        Call errProc("frmBankSelect-btnOk_Click", "フォーカスセットに失敗しました")
                    End If
                Else
                    Call errProc("frmBankSelect-btnOk_Click", "データセットセットに失敗しました")
                End If
            Else
                MsgBox("銀行を選択してください", MsgBoxStyle.Information, "銀行選択")
            End If
        Catch ex As Exception
            ' Errors are rethrown unchanged to the caller, unlike Load, which reports through
            ' errProc and keeps the form open.
            Throw
        End Try
    End Sub

    Private Sub btnCan_Click(sender As System.Object, e As System.EventArgs) _
        Handles btnCan.Click
        ' Cancel leaves the target control's text as it was and only returns focus to it before
        ' closing.
        Try
            ' フォーカスセット
            If BankFocusSet() Then
                ' フォームを閉じる
                Me.Dispose()
            Else
                Call errProc("frmBankSelect-btnCan_Click", "フォーカスセットに失敗しました")
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub biklist_DoubleClick(sender As System.Object, e As System.EventArgs) _
        Handles bklist.DoubleClick
        Dim Tmp() As String = New String(-1) {}

        Try
            If bklist.SelectedIndex <> -1 Then
                Tmp = Split(bklist.Text, " ", 2)
                selBank = LTrim(Tmp(UBound(Tmp)))
                ' セット
                If BankDataSet() Then
                    ' フォーカスセット
                    If BankFocusSet() Then
                        ' フォームを閉じる
                        Me.Dispose()
                    Else
                        Call errProc("frmBankSelect-bklist_DoubleClick", "フォーカスセットに失敗しました")
                    End If
                Else
                    Call errProc("frmBankSelect-biklist_DoubleClick", "データセットセットに失敗しました")
                End If
            Else
                MsgBox("銀行を選択してください", MsgBoxStyle.Information, "銀行選択")
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub biklist_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) _
        Handles bklist.KeyDown
        Dim Tmp() As String = New String(-1) {}

        Try
            ' Only Enter acts; every other key is left to the list's normal navigation.
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                If bklist.SelectedIndex <> -1 Then
                    Tmp = Split(bklist.Text, " ", 2)
                    selBank = LTrim(Tmp(UBound(Tmp)))
                    ' セット
                    If BankDataSet() Then
                        ' フォーカスセット
                        If BankFocusSet() Then
                            ' フォームを閉じる
                            Me.Dispose()
                        Else
                            Call errProc("frmBankSelect-bklist_KeyDown", "フォーカスセットに失敗しました")
                        End If
                    Else
                        Call errProc("frmBankSelect-bklist_KeyDown", "データセットセットに失敗しました")
                    End If
                Else
                    MsgBox("銀行を選択してください", MsgBoxStyle.Information, "銀行選択")
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies only the name, not the code, into the control found by the key harTgBkName in
    ''' frmInpDen's harGp group; it either returns True or throws.
    ''' </summary>
    Private Function BankDataSet() As Boolean
        Try
            With frmInpDen
                .harGp.Controls.Item("harTgBkName").Text = selBank
            End With

            BankDataSet = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Focus is set on frmInpDen before this form is disposed, so the user lands back on the bank
    ''' name field.
    ''' </summary>
    Private Function BankFocusSet() As Boolean
        Try
            ' フォーカスセット
            With frmInpDen
                .harGp.Controls.Item("harTgBkName").Focus()
            End With

            BankFocusSet = True
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
