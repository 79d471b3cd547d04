Option Explicit On

''' <summary>
''' 銀行設定：支払伝票の手形で選ぶ銀行（BANK）を登録・修正・削除する。手形には銀行名を保存するので、
''' 削除しても登録済みの手形はそのまま。
''' </summary>
Public Class frmMTBANK

    ''' <summary>
    ''' Filled by bklistDisp in BANKCODE order, in the same loop that fills bklist, so a list index
    ''' is also an index into this array; bklist_Click relies on this.
    ''' </summary>
    Private bankArray As New ArrayList 'BANK

    '*****************************************************************************
    '(機能)フォームロード
    '*****************************************************************************
    Private Sub frmMTBANK_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            ' Adds the toolbar buttons and wires their handlers, so it runs once per load; a
            ' second call would add duplicate buttons and handlers.
            Call toolStripMenuSet(Me.ToolStrip)
            opent.Checked = True
            ' The handler is called directly so the form opens in register mode, with the code box
            ' editable and the list filled.
            Call opent_Click(opent, e)
        Catch ex As Exception
            Call errProc("frmMTBANK_Load", ex.ToString())
        End Try
    End Sub

    '*****************************************************************************
    '(機能)ツールバー更新ボタンクリック時の処理 更新(&U)
    '*****************************************************************************
    Private Sub toolstripUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Holds the MsgBox answer as a String, which is then compared with vbYes.
        Dim sysStr As String = Nothing

        Try
            '入力チェック（修正・削除はリストから選んだコード）
            If Trim(bkcode.Text) = Nothing Then
                MsgBox("銀行コードが未入力です", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "銀行設定")
                Exit Sub
            End If
            If Trim(bkname.Text) = Nothing Then
                MsgBox("銀行名が未入力です", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "銀行設定")
                Exit Sub
            End If

            ' The checked radio button picks the action. If none is checked, nothing is written,
            ' but the fields are still cleared and the list reloaded.
            If opent.Checked = True Then
                'コード重複チェック
                If exeParamSQL("select BANKCODE from BANK where BANKCODE = ?", Trim(bkcode.Text)) <> 0 Then
                    ' A non-zero result from the select means the code already exists, so nothing
                    ' is inserted.
                    MsgBox("コードが重複しています", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "銀行設定")
                    Exit Sub
                End If
                exeParamSQL("insert into BANK(BANKCODE,BANKNAME) values(?,?)", Trim(bkcode.Text), Trim(bkname.Text))
            ElseIf opsyu.Checked = True Then
                ' Update and delete use bkcode.Text untrimmed, as bklist_Click copied it from the
                ' list. The blank-code check above means a list row must have been clicked first.
                exeParamSQL("update BANK set BANKNAME = ? where BANKCODE = ?", Trim(bkname.Text), bkcode.Text)
            ElseIf opdel.Checked = True Then
                sysStr = MsgBox("銀行削除を実行します", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "銀行設定")
                If sysStr <> vbYes Then Exit Sub
                ' Runs only on a Yes answer; any other answer leaves the table unchanged.
                exeParamSQL("delete from BANK where BANKCODE = ?", bkcode.Text)
            End If

            '入力欄をクリアして一覧を再表示
            bkcode.Text = Nothing
            bkname.Text = Nothing
            ' Reloading after each change keeps bankArray and the list items in the same order for
            ' the next click.
            Call bklistDisp()
            bkcode.Focus()
        Catch ex As Exception
            Call errProc("frmMTBANK-toolstripUpd_Click", ex.ToString())
        End Try
    End Sub

    Private Sub toolstripEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Close()
        Catch ex As Exception
            Call errProc("frmMTBANK-toolstripEnd_Click", ex.ToString())
        End Try
    End Sub

    '*****************************************************************************
    '(機能)登録・修正・削除クリック：入力欄クリア、一覧表示、コード入力可否
    '*****************************************************************************
    Private Sub opent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opent.Click, opsyu.Click, opdel.Click
        Try
            bkcode.Text = Nothing
            bkname.Text = Nothing
            ' All three radio buttons share this handler, so switching modes clears the fields and
            ' a code picked in one mode is not carried into another.
            Call bklistDisp()
            ' 修正・削除のコードはリストから選ぶ（キーになるので入力不可）
            bkcode.ReadOnly = Not opent.Checked
            ' TabStop follows the editable state, so Tab skips the read-only code box.
            bkcode.TabStop = opent.Checked
            If opent.Checked Then bkcode.Focus()
        Catch ex As Exception
            Call errProc("frmMTBANK-opent_Click", ex.ToString())
        End Try
    End Sub

    '*****************************************************************************
    '(機能)リストクリック時のデータ表示処理
    '*****************************************************************************
    Private Sub bklist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bklist.Click
        Try
            ' A click on an empty part of the list leaves SelectedIndex at -1.
            If bklist.SelectedIndex = -1 Then
                MsgBox("ﾃﾞｰﾀを選択して下さい。", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "銀行設定")
                Exit Sub
            End If
            ' Reads from bankArray at the list index, which is valid only while both were built by
            ' the same bklistDisp call.
            bkcode.Text = bankArray(bklist.SelectedIndex).BANKCODE_R
            bkname.Text = bankArray(bklist.SelectedIndex).BANKNAME_R
        Catch ex As Exception
            Call errProc("frmMTBANK-bklist_Click", ex.ToString())
        End Try
    End Sub

    '*****************************************************************************
    '(機能)銀行リスト表示（frmBankSelectと同じ「コード 銀行名」）
    '*****************************************************************************
    Private Sub bklistDisp()
        Dim cnt As Integer = 0
        Try
            Call fetchBANK("select * from BANK order by BANKCODE", bankArray)
            With bklist
                .Items.Clear()
                For cnt = 0 To bankArray.Count - 1
                    ' PadRight(3) widens shorter codes so names line up: code "1" gives "1" plus
                    ' three spaces, then the name. Longer codes are not cut.
                    .Items.Add(bankArray(cnt).BANKCODE_R.PadRight(3) & " " & bankArray(cnt).BANKNAME_R)
                Next
            End With
        Catch ex As Exception
            ' Rethrows so the calling handler reports the error through errProc.
            Throw
        End Try
    End Sub

    '*****************************************************************************
    '(機能)ツールバー設定
    '*****************************************************************************
    Private toolStripItemUpd As New System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The buttons are created with the form, but their Click handlers are attached only in
    ''' toolStripMenuSet.
    ''' </summary>
    Private toolStripItemEnd As New System.Windows.Forms.ToolStripButton

    Private Sub toolStripMenuSet(ByVal toolStripName As System.Windows.Forms.ToolStrip)
        Try
            '更新
            With toolStripItemUpd
                .Text = "更新(&U)"
                ' The icon is loaded from the icons folder under GetAppPath. If loading fails, the
                ' error jumps to the Catch, so the AddHandler lines are skipped and the buttons do
                ' nothing.
                .Image = New System.Drawing.Bitmap(GetAppPath() & "/icons/action_refresh_blue.gif")
            End With
            toolStripName.Items.Add(toolStripItemUpd)
            '閉じる
            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New System.Drawing.Bitmap(GetAppPath() & "/icons/action_stop.gif")
            End With
            toolStripName.Items.Add(toolStripItemEnd)

            ' Attached here rather than with a Handles clause, because these buttons are not
            ' designer controls.
            AddHandler toolStripItemUpd.Click, AddressOf toolstripUpd_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click
        Catch ex As Exception
            Call errProc("frmMTBANK-toolStripMenuSet", ex.ToString())
        End Try
    End Sub

End Class
