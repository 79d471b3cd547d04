''' <summary>
''' Loads the application's err.Log into a text box when the form opens and lets the user copy it to
''' the clipboard. On close, the form removes itself from ShelfNeo's controls and disposes itself.
''' Every handler sends any exception to errProc with its own tag.
''' </summary>
Public Class frmSysErr

    Private Sub frmSysErr_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' 表示時に ShelfNeo.Controls へ追加したので外してから破棄する（Mono は Owner 付きの子フォームを破棄しても外さない）
            ShelfNeo.Controls.Remove(Me)
            Me.Dispose()
        Catch ex As Exception
            errProc("frmSysErr-FormClosing", ex.ToString)
        End Try
    End Sub

    Private Sub frmSysErr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sw As System.IO.StreamReader
        Dim stmData As String = Nothing
        Try
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

            ' Appends a backslash only when the path lacks one, so "C:\App" and "C:\App\" both
            ' give "C:\App\err.Log".
            If Strings.Right(FETCHCLS.GetAppPath(), 1) = "\" Then
                stmData = FETCHCLS.GetAppPath() & "err.Log"
            Else
                stmData = FETCHCLS.GetAppPath() & "\" & "err.Log"
            End If

            ' Reads the log as Shift_JIS (code page 932). A missing file throws here, which leaves
            ' the text box empty.
            sw = New IO.StreamReader(stmData, System.Text.Encoding.GetEncoding(932))

            txtErrData.Text = sw.ReadToEnd
            sw.Close()

        Catch ex As Exception
            errProc("frmSysErr-Load", ex.ToString)
        End Try
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Try
            ' Clipboard.SetText rejects an empty string, so an empty log goes to errProc instead
            ' of showing the message.
            Clipboard.SetText(txtErrData.Text)
            MsgBox("クリップボードにコピーしました。", MsgBoxStyle.Information)
        Catch ex As Exception
            errProc("frmSysErr-btnCopy_Click", ex.ToString)
        End Try
    End Sub
End Class
