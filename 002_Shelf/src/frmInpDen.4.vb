Partial Public Class frmInpDen
    Inherits System.Windows.Forms.Form

#Region "プロパティ"
#End Region

    Private Sub frmInpDen_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Const cABTM As String = "frmInpDen_Activate"

        Try
            ' This runs on every activation, not only the first one.
            Dim f As Boolean = FETCHCLS.伝票入力データExist(tkDataExist, syDataExist, bkDataExist)


        Catch exx As Exception
            '共通エラー処理ルーチン
            errProc(cABTM, exx.ToString)
        End Try

    End Sub

    Private Sub frmInpDen_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        Const cABTM As String = "frmInpDen_MouseClick"

        Try
            ' The click is raised only on the form's bare surface, so right-clicking on a text box
            ' does not open the calculator.
            If e.Button = Windows.Forms.MouseButtons.Right Then

                ' frmCalc is the shared default instance, so every right-click shows the same
                ' calculator rather than a new one.
                Dim f As frmCalc = frmCalc
                With f
                    ' TopLevel must be False before the calculator goes into Controls, because
                    ' Windows Forms will not add a top-level form as a child control.
                    .TopLevel = False
                    ' The position is in this form's client coordinates.
                    .Location = New System.Drawing.Point(250, 150)
                    Me.Controls.Add(frmCalc)
                    .Show()
                    ' This keeps the calculator above the ten item lines it overlaps.
                    .BringToFront()
                End With
            End If


        Catch exx As System.Exception
            '共通エラー処理ルーチン
            errProc(cABTM, exx.ToString)
        End Try
    End Sub

    Private Sub frmInpDen_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Const cABTM As String = "frmInpDen_FormClosing"
        Dim strMsg As String = Nothing

        Try
            ' The search form is disposed before this form on each closing path.
            If meiAllCheck() Then
                検索フォームDispose()
                Dispose()
            Else
                If TranExist() = False Then
                    ' Reached only when meiAllCheck fails and TranExist returns False. Every other
                    ' path disposes the search form and this form without asking.
                    strMsg = MsgBox("入力途中の伝票があります、このまま終了して宜しいですか", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "伝票入力")
                    If strMsg = vbYes Then
                        検索フォームDispose()
                        Dispose()
                        Exit Sub
                    End If
                Else
                    検索フォームDispose()
                    Dispose()
                End If
            End If

        Catch exx As Exception
            '共通エラー処理ルーチン
            errProc(cABTM, exx.ToString)
        End Try

    End Sub

    Private Sub frmInpDen_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Const cABTM As String = "frmInpDen_Load"
        Try

            With Me
                ' A fixed single border stops the user from resizing the slip layout.
                .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                toolStripMenuSet(ToolStrip)

                ' In search mode the title and the tax rate box are left unchanged.
                If blnSearchFlag Then
                    'スプレッドは検索で
                Else
                    .Text = "【仕入伝票】"
                    .txt仕入税率.Text = Nothing
                End If

                ' Double buffering cuts flicker when the many text boxes repaint.
                .DoubleBuffered = True
                .SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
                ' With this style the background is painted in WM_PAINT, with no separate erase
                ' pass.
                .SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            End With
            '初期設定
            If intSet() = True Then
                ' Colours and the index are set only after intSet succeeds. On failure the error
                ' is reported and the form stays open.
                intColor()
                intExistIndex = 0
            Else
                errProc(cABTM, "初期設定に失敗しました。")
            End If

        Catch exx As Exception
            '共通エラー処理ルーチン
            errProc(cABTM, exx.ToString)
        End Try

    End Sub

End Class
