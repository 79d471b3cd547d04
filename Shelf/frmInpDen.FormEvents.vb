' Runs the slip entry form's lifecycle events. On load it sets the border, toolbar and double
' buffering, then intSet hooks shared key, focus and mouse handlers onto the detail text boxes
' and, unless the form was opened from a search, fills the date combos and clears the slip.
' Closing asks for confirmation only when meiAllCheck and TranExist both return False, and
' otherwise calls 検索フォームDispose and disposes itself. A right click embeds frmCalc as a child
' control, and year or month changes keep the day within the month. blnSearchFlag is read in Load
' and cleared in intSet.
Partial Public Class frmInpDen
    Inherits System.Windows.Forms.Form

#Region "プロパティ"
#End Region

    Private Sub frmInpDen_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Const cABTM As String = "frmInpDen_Activate"

        Try
            ' Runs on every activation, so this existence check repeats whenever focus comes back
            ' to the form.
            Dim f As Boolean = FETCHCLS.伝票入力データExist(tkDataExist, syDataExist, bkDataExist)


        Catch exx As Exception
            '共通エラー処理ルーチン
            errProc(cABTM, exx.ToString)
        End Try

    End Sub

    Private Sub frmInpDen_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        Const cABTM As String = "frmInpDen_MouseClick"

        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then

                Dim f As frmCalc = frmCalc
                With f
                    ' TopLevel must be False before the form is added to Controls, because adding
                    ' a top-level form as a child throws ArgumentException.
                    .TopLevel = False
                    .StartPosition = FormStartPosition.Manual
                    ' The position is in this form's client coordinates, so the calculator always
                    ' opens at the same spot.
                    .Location = New System.Drawing.Point(250, 150)
                    Me.Controls.Add(frmCalc)
                    .Show()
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
            ' When meiAllCheck passes, the form closes without asking.
            If meiAllCheck() Then
                検索フォームDispose()
                Dispose()
            Else
                If TranExist() = False Then
                    strMsg = MsgBox("入力途中の伝票があります、このまま終了して宜しいですか", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "伝票入力")
                    ' Yes disposes and exits before e.Cancel is set. Any other answer falls
                    ' through to the cancel, so the form stays open.
                    If strMsg = vbYes Then
                        検索フォームDispose()
                        Dispose()
                        Exit Sub
                    End If
                    'いいえは閉じない
                    e.Cancel = True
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
                .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                toolStripMenuSet(ToolStrip)

                ' When opened from a search, the caption and tax rate keep the values the search
                ' set.
                If blnSearchFlag Then
                    'スプレッドは検索で
                Else
                    .Text = "【仕入伝票】"
                    .txt仕入税率.Text = Nothing
                End If

                ' Double buffering reduces flicker while the many text boxes repaint.
                .DoubleBuffered = True
                .SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
                .SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            End With
            '初期設定
            If intSet() = True Then
                ' Colours and intExistIndex are set only after a successful intSet. On failure,
                ' only the error is reported.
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

    ''' <summary>
    ''' 初期設定：明細テキストに共通イベントを登録し、検索表示中でなければ新規伝票の画面にする
    ''' </summary>
    Private Function intSet() As Boolean
        Dim buf As Object
        Try
            '明細テキスト　KeyDownとかの追加（行番号の付いた明細・備考・手形欄。合計欄と見出しは除く）
            For Each pagein As Control In New Control() {shiPage, harPage, syuPage, harGp}
                For Each buf In pagein.Controls
                    ' For example, "shiKin1" ends in a digit and is hooked, "TextBox3" is skipped,
                    ' and "shiBikoh" and any "harTg…" box are included. harTgBkName is excluded
                    ' here and gets only GotFocus further down.
                    If TypeOf (buf) Is TextBox AndAlso buf.Name <> "harTgBkName" AndAlso _
                       ((IsNumeric(Strings.Right(buf.Name, 1)) And Not buf.Name Like "TextBox*") Or buf.Name = "shiBikoh" Or buf.Name Like "harTg*") Then
                        AddHandler CType(buf, TextBox).KeyDown, AddressOf TextBox_KeyDown
                        AddHandler CType(buf, TextBox).GotFocus, AddressOf TextBox_GotFocus
                        AddHandler CType(buf, TextBox).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                        AddHandler CType(buf, TextBox).MouseDown, AddressOf TextBox_MouseDown
                        ' Boxes named harTg* get no DoubleClick handler.
                        If Not buf.Name Like "harTg*" Then AddHandler CType(buf, TextBox).DoubleClick, AddressOf TextBox_DoubleClick
                    End If
                Next buf
            Next pagein
            AddHandler harTgBkName.GotFocus, AddressOf TextBox_GotFocus

            '伝票検索から表示した場合は画面をそのままにする
            If blnSearchFlag Then
                ' The flag is cleared so that the next load builds a fresh new slip.
                blnSearchFlag = False
            Else
                ' AndAlso stops at the first failing setter, so later combos are left unset and
                ' Load reports the failure.
                If Not (setNen(cmbNen, Nothing, False, False) AndAlso setMdate(cmbMonth, Nothing, False) AndAlso setDay(cmbDay, Nothing)) Then
                    Return False
                End If
                clrProc(0, True)
                opUri.Checked = True
                kubGp.Enabled = True
                chkAllClr.Enabled = True
            End If
            Return True
        Catch ex As Exception
            ' Rethrows so that Load's catch reports the error.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 年・月の変更で日コンボをその月の日数にする（選択中の日は月末までに収める）
    ''' </summary>
    Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNen.SelectedIndexChanged, cmbMonth.SelectedIndexChanged
        Dim strDate As String
        Try
            ' Any empty combo, such as during initial filling, skips the adjustment.
            If cmbNen.Text = Nothing Or cmbMonth.Text = Nothing Or cmbDay.Text = Nothing Then Exit Sub
            strDate = cnvSeireki(cmbNen.Text & sMark & cmbMonth.Text)
            ' The day is clamped to the month length. For example, year 2024, month 2 and day 31
            ' gives Min(31, 29) = 29, formatted as "29", while day 5 becomes "05".
            strDate &= sMark & Format(Math.Min(CInt(cmbDay.Text), Date.DaysInMonth(CInt(Split(strDate, sMark)(0)), CInt(cmbMonth.Text))), "00")
            If Not setDay(cmbDay, strDate) Then
                errProc("frmInpDen-cmbMonth_SelectedIndexChanged", "伝票日付設定に失敗しました。")
            End If
        Catch ex As Exception
            errProc("frmInpDen-cmbMonth_SelectedIndexChanged", ex.ToString)
        End Try
    End Sub

End Class
