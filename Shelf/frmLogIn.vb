Imports System
Imports System.IO

''' <summary>
''' Login screen whose outcome is kept in the shared flag blnPassRet, which decides whether the main
''' menu items stay usable after the form closes.
''' </summary>
Public Class frmlogIn

    ''' <summary>
    ''' Every close path ends here, so menu items 0 to 7 follow blnPassRet. They stay disabled
    ''' unless logInProc set the flag to True, and the menu must hold at least eight items.
    ''' </summary>
    Private Sub frmlogIn_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim i As Integer = 0

        Try
            'ログイン認証が完了しない場合は、メニューを使用不可とする
            For i = 0 To 7
                ShelfNeo.MenuStrip.Items.Item(i).Enabled = blnPassRet
            Next i

            Me.Dispose()

        Catch ex As Exception
            errProc("frmlogIn_frmlogIn_Closed", ex.ToString)
        End Try


    End Sub

    Private Sub frmlogIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            '画面サイズ変更不可
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

            'INIファイルが存在すれば、パスワードを表示する
            If System.IO.File.Exists(FETCHCLS.GetAppPath() & "\" & "shelf_sys.ini") = True Then
                ' A stored value is prefilled and fully selected, so typing replaces it, and it is
                ' masked only when non-empty.
                With txtUsrId
                    .Text = FETCHCLS.GetPassWord()
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    If Len(.Text) <> 0 Then .PasswordChar = "*"
                    .Select()
                End With
            Else
                ' Without the INI file, OK stays disabled until txtUsrId_KeyDown finds text in the
                ' box.
                Me.btnOk.Enabled = False
            End If
        Catch ex As Exception
            errProc("frmlogIn_Load", ex.ToString)
        End Try

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            logInProc()

        Catch ex As Exception
            errProc("frmlogIn_btnOk_Click", ex.ToString)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim i As Integer = 0

        Try
            'ログイン認証が完了しない場合は、メニューを使用不可とする

            For i = 0 To 7
                ' Items are disabled here, and then Close runs FormClosed, which applies
                ' blnPassRet to the same items.
                ShelfNeo.MenuStrip.Items.Item(i).Enabled = False
            Next i

            Me.Close()

        Catch ex As Exception
            errProc("frmlogIn_btnCancel_Click", ex.ToString)
        End Try


    End Sub


    Private Sub txtUsrId_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUsrId.KeyDown
        Try
            ' KeyDown fires before the key changes the text, so the first keystroke into an empty
            ' box neither enables OK nor submits.
            If Len(txtUsrId.Text) <> 0 Then
                btnOk.Enabled = True
                If e.KeyCode = Keys.Enter Then logInProc()
            End If
        Catch ex As Exception
            errProc("frmlogIn_txtUsrId_KeyDown", ex.ToString)
        End Try

    End Sub

    Private Sub logInProc()
        ' The download runs before the Try, so a failure here reaches the caller's handler and
        ' occurs before the wait cursor appears.
        Dim byteData() As Byte = GetWebFile("http://www.vendor.example/shelf/pass.csv")
        Dim sData() As String = {}
        Dim i As Integer = 0

        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            'バイト配列を文字列配列に変換
            cvByteToString(byteData, sData)

            '認証処理
            If loginDataCheck(txtUsrId.Text, sData) = True Then
                ' On success, items 0 to 7 and frmMenu are enabled, and the flag is set so
                ' FormClosed keeps them enabled.
                With ShelfNeo
                    '認証OK   メニュー表示＆使用可能とす
                    For i = 0 To 7
                        .MenuStrip.Items.Item(i).Enabled = True
                    Next i

                    frmMenu.Enabled = True
                    blnPassRet = True

                End With

                '認証OK：INiファイルにパスワードを書き込む
                IniFileWrite("Shelf", "PASS_WORD" _
                                        , Trim(txtUsrId.Text) _
                                        , FETCHCLS.GetAppPath() & "\" & "shelf_sys.ini")

                '認証OK：メニュー表示＆使用可能とする
                For i = 0 To 5
                    ' The trimmed text has already been saved under Shelf/PASS_WORD in the INI
                    ' file. Items 0 to 5 are enabled again, and the strip itself is enabled too.
                    ShelfNeo.MenuStrip.Items.Item(i).Enabled = True
                Next i
                ShelfNeo.MenuStrip.Enabled = True

                ' Close runs FormClosed, which reapplies the flag, now True, and disposes the
                ' form.
                Me.Close()

            Else
                MsgBox("ユーザー認証に失敗しました。", MsgBoxStyle.Information, "ユーザ認証処理")

                'パスワードの選択
                With txtUsrId
                    ' On failure the form stays open and blnPassRet is unchanged, so the text is
                    ' reselected for retyping.
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Select()
                End With
            End If

        Catch ex As Exception
            errProc("frmlogIn_btnOk_Click", ex.ToString)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub


End Class
