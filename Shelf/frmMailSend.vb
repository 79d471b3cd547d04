' Form for sending a mail to the fixed support address in strSendAdr. On load, the sender box is
' filled from the FC00 record, and the toolbar gets Send and Close buttons whose click handlers
' are attached in toolStripMenuSet. Sending runs inpCheck, then the pattern check in mainadrCheck,
' then a Yes/No prompt, and takes the SMTP host from the domain of the sender address via getSMTP.
' The link label passes the same support address to runMail instead.
#Region "Imports"
Imports System.Text.RegularExpressions
#End Region

Public Class frmMailSend
#Region "クラス定数/変数"

    ''' <summary>
    ''' Recipient of every mail from this form, used by both the Send button and the link label.
    ''' </summary>
    Dim strSendAdr As String = "support@helpdesk.example"
#End Region

#Region "フォームロード"
    Private Sub frmMailSend_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim typFC00 As New FETCHCLS.FC00TYPE

        Try
            'フォームボーダー
            FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

            'メニュー項目追加
            toolStripMenuSet(ToolStrip)

            '初期処理
            FETCHCLS.fetchFC00(typFC00)

            ' A single space in FC00130R counts as no stored address, so the sender box keeps its
            ' current text.
            If typFC00.FC00130R = " " Then
            Else
                txtMailAdr.Text = typFC00.FC00130R
            End If

            txtSubject.Select()

        Catch ex As Exception

            errProc("frmMainSend_Load", ex.ToString)

        End Try
    End Sub
#End Region

#Region "toolstripUpdClick"
    Private Sub toolstripUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim strMailBody As String 'メール本文
        Dim SmtpC As New System.Net.Mail.SmtpClient
        Dim strFromAdr As String = Nothing
        Dim strSubject As String = Nothing
        Dim strMailBody1 As String = Nothing
        Dim strMsg As String = Nothing

        Try
            strMailBody = Nothing

            ' inpCheck returns Nothing when all three boxes have text; otherwise it returns the
            ' message for the first empty box, and that message is fetched again in the Else
            ' branch for display.
            If inpCheck() = Nothing Then

                If mainadrCheck() Then
                    '確認メッセージ
                    strMsg = MsgBox("メールを送信します、よろしいですか", MsgBoxStyle.Exclamation + _
                                                                          MsgBoxStyle.YesNo, "メール送信")

                    If strMsg = MsgBoxResult.Yes Then

                        Cursor.Current = Cursors.WaitCursor
                        strFromAdr = Trim(txtMailAdr.Text)
                        ' Despite its name, strMailBody holds the recipient (the support address);
                        ' the mail body is strMailBody1.
                        strMailBody = Trim(strSendAdr)
                        SmtpC.Host = getSMTP()

                        strSubject = txtSubject.Text
                        strMailBody1 = txtMail.Text

                        'メール送信
                        SmtpC.Send(strFromAdr, strMailBody, strSubject, strMailBody1)
                        Cursor.Current = Cursors.Default
                        ' Disposing the form after a successful send closes it.
                        Me.Dispose()
                    End If
                Else

                    MsgBox("送信元メールアドレスが不正です", MsgBoxStyle.Exclamation, "メール送信")

                    ' Selects the whole sender address so the user can retype it straight away.
                    With txtMailAdr
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Select()
                    End With

                End If
            Else
                '入力チェックに戻る
                MsgBox(inpCheck, MsgBoxStyle.Information, "メール送信")

            End If

        Catch ex As Exception

            errProc("frmMailSend-toolstripUpd_Click", ex.ToString)

        Finally

            ' Runs on every path, including a No answer at the prompt and a failed check.
            SmtpC.Dispose()

        End Try

    End Sub
#End Region

#Region "toolstripEndClick"
    Private Sub toolstripEnd_Click(ByVal se_nder As System.Object, ByVal e As System.EventArgs)

        Try

            Me.Close()

        Catch ex As Exception

            errProc("frmMailSend-toolstripEnd_Click", ex.ToString)

        End Try
    End Sub
#End Region

#Region "メール送信"
    Private Sub LinkLb_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLb.LinkClicked
        Try
            ' runMail returns False on failure, and that case is reported through errProc with a
            ' fixed message.
            If Not runMail(strSendAdr) Then
                errProc("frmMailSend", "メール送信に失敗しました")
            End If

        Catch ex As Exception

            errProc("frmMailSend-LinkLb_LinkClicked", ex.ToString)

        End Try

    End Sub
#End Region

#Region "inpCheck"
    ''' <summary>
    ''' Checks sender, subject and body in that order, so only the first empty box is reported; in
    ''' VB, comparing a string with Nothing is also true for an empty string.
    ''' </summary>
    Private Function inpCheck() As String

        Dim strMeg As String = Nothing

        Try
            If txtMailAdr.Text = Nothing Then
                strMeg = "送信元アドレスが未入力です"
            ElseIf txtSubject.Text = Nothing Then
                strMeg = "件名が未入力です"
            ElseIf txtMail.Text = Nothing Then
                strMeg = "本文が未入力です"
            End If

            Return strMeg

        Catch ex As Exception

            Throw

        End Try

    End Function
#End Region
#Region "メールアドレスチェック（正規表現）"
    Private Function mainadrCheck() As Boolean

        Try
            If Regex.IsMatch(txtMailAdr.Text, "^[\w\-][\w\.\-]*@([\w\-]+\.)+[\w\-]+$") Then
                Return True
            End If

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region
#Region "getSMTP"
    ''' <summary>
    ''' Called only after mainadrCheck has passed, and that pattern allows no second @, so index 1
    ''' holds the whole domain.
    ''' </summary>
    Private Function getSMTP() As String

        Dim strSplit() As String = Nothing
        Dim strSaveName As String = Nothing

        Try
            strSplit = Split(txtMailAdr.Text, "@")
            strSaveName = strSplit(1)

            Return strSaveName
        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

    ''' <summary>
    ''' Click handlers are attached here with AddHandler rather than Handles, so the buttons respond
    ''' only after Load has run this method.
    ''' </summary>
    Private Sub toolStripMenuSet(ByVal toolStripName As ToolStrip)

        Try
            With toolStripItemSend
                .Text = "送信(&S)"
                .Image = New Bitmap(Shelf.FETCHCLS.GetAppPath + "/icons/" & "icon_mail.gif")
            End With

            'メニュー追加
            toolStripName.Items.Add(toolStripItemSend)
            toolStripName.Items.Add(toolStripSep)

            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New Bitmap(Shelf.FETCHCLS.GetAppPath + "/icons/" & "action_stop.gif")
            End With

            'メニュー追加
            toolStripName.Items.Add(toolStripItemEnd)


            '=== toolstripイベント処理呼び出し ===
            AddHandler toolStripItemSend.Click, AddressOf toolstripUpd_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click

        Catch ex As Exception

            errProc("frmMainSend-toolStripMenuSet", ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Toolbar items created with the form; their text, icons and handlers are set in
    ''' toolStripMenuSet.
    ''' </summary>
    Private toolStripItemSend As New ToolStripButton
    Private toolStripSep As New ToolStripSeparator()
    Private toolStripItemEnd As New ToolStripButton
End Class
