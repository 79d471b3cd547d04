''' <summary>
''' Explains database optimization to the user and offers an update button and a close button on a
''' toolstrip that is built when the form loads. The update button asks for confirmation, then calls
''' COMMONMDL.dbOpt and reports a False result through errProc. The close button closes the form,
''' and FormClosing then disposes it.
''' </summary>
Public Class frmDbOpt

    ''' <summary>
    ''' The buttons are created together with the form, so toolStripMenuSet can set them up and
    ''' attach handlers with AddHandler, because the click methods have no Handles clause.
    ''' </summary>
    Private toolStripItemUpd As New ToolStripButton
    Private toolStripItemEnd As New ToolStripButton

    Private Sub frmDbOpt_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Me.Dispose()
        Catch ex As Exception
            COMMONMDL.errProc("frmDbOpt-FormClosing", ex.ToString)
        End Try
    End Sub
    Private Sub frmDbOpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.FormBorderStyle = FormBorderStyle.FixedSingle

            ' The toolbar exists only after this call. If an icon fails to load, the Bitmap
            ' constructor throws and the catch stops the setup, so the later items and handlers
            ' are never added.
            toolStripMenuSet(Me.ToolStrip)

            Me.txtMdb.Text = "定期的に使用しているデータベース(zk.mdb)を最適化します。" & vbCrLf
            Me.txtMdb.Text += vbCrLf
            Me.txtMdb.Text += "最適化を行うことによりデータベースの不要な領域を削除する"
            Me.txtMdb.Text += "ことでデータベース容量の軽減とシステム実行速度が向上します。"

        Catch ex As Exception
            COMMONMDL.errProc("frmDbOpt-Load", ex.ToString)
        End Try
    End Sub
    Private Sub toolstripUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim msgRes As String = Nothing
        Dim filePath As String = Nothing

        Try
            msgRes = MsgBox("ﾃﾞｰﾀﾍﾞｰｽ最適化を開始します", _
            MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "データベース最適化")

            If msgRes = vbYes Then
                ' A False result from dbOpt is reported as a failure, and any exception it throws
                ' is caught below.
                If Not COMMONMDL.dbOpt() Then
                    COMMONMDL.errProc("frmDbOpt-menuOk_Click", "MDB最適化に失敗しました")
                End If
            End If
        Catch ex As Exception
            COMMONMDL.errProc("frmZaikoMei-toolstripUpd_Click", ex.ToString)
        End Try

    End Sub
    Private Sub toolstripEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Close()
        Catch ex As Exception
            COMMONMDL.errProc("frmZaikoMei-toolstripEndEnd_Click", ex.ToString)
        End Try
    End Sub
    Private Sub toolStripMenuSet(ByVal toolStripName As ToolStrip)
        Try
            With toolStripItemUpd
                .Text = "更新"
                .Image = New Bitmap(fetchCls.GetAppPath & "/icons/action_refresh_blue.gif")
            End With

            toolStripName.Items.Add(toolStripItemUpd)

            With toolStripItemEnd
                .Text = "閉じる"
                .Image = New Bitmap(fetchCls.GetAppPath & "/icons/action_stop.gif")
            End With

            toolStripName.Items.Add(toolStripItemEnd)

            ' Handlers are attached once per call, so calling toolStripMenuSet a second time would
            ' add the buttons again and run each click handler twice.
            AddHandler toolStripItemUpd.Click, AddressOf toolstripUpd_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click

        Catch ex As Exception
            COMMONMDL.errProc("frmDbOpt-toolStripMenuSet", ex.ToString)
        End Try
    End Sub
End Class
