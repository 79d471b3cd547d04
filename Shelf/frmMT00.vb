''' <summary>
''' Shows and edits the basic-settings row of FC00, the row whose FC00010 is '1'. On load the form
''' adds an update button and a close button to its tool strip, makes its direct child text boxes
''' select all their text on focus, and calls initDataDisp. initDataDisp reads the row through
''' FETCHCLS.fetchFC00 and turns the stored codes into radio choices or combo lists, with the stored
''' value first. The update button runs inpCheck, maps the controls back to codes through the
''' name-to-code functions, builds one UPDATE statement and passes it to FETCHCLS.FC00UPD. After a
''' successful update, and only while frmInpDen is visible, it refreshes that form's date combos and
''' then re-runs initDataDisp. The two tax-rate change dates are edited as year, month and day
''' combos that setDate and setClrDate fill, and the month SelectedIndexChanged handlers rebuild the
''' day lists.
''' </summary>
Public Class frmMT00

#Region "メモリー常駐"

    ''' <summary>
    ''' Created with the form; toolStripMenuSet gives it its caption and icon, adds it to the tool
    ''' strip and wires its Click to toolstripUpd_Click.
    ''' </summary>
    Private toolStripItemUpd As New System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Same as the update button, but its Click is wired to toolstripEnd_Click, which closes the
    ''' form.
    ''' </summary>
    Private toolStripItemEnd As New System.Windows.Forms.ToolStripButton


#End Region

#Region "フォームロード処理"

    Private Sub frmMT00_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Me.FormBorderStyle = FormBorderStyle.FixedSingle

            '基本設定メニュー呼び出し
            Call toolStripMenuSet(Me.ToolStrip)

            ' Me.Controls holds only direct children, so text boxes inside a panel or group box
            ' get neither the select-all handler nor the empty menu.
            Dim ctl As Control
            For Each ctl In Me.Controls
                If TypeOf ctl Is TextBox Then
                    Dim txt As TextBox = DirectCast(ctl, TextBox)
                    AddHandler txt.GotFocus, AddressOf Me.TextBox_GotFocus
                    ' An empty ContextMenuStrip replaces the text box's default right-click menu,
                    ' so right-clicking shows no edit commands.
                    txt.ContextMenuStrip = New ContextMenuStrip
                End If
            Next ctl

            ' initDataDisp rethrows its own exceptions, so those reach the Catch below; only a
            ' False result gets the fixed message.
            If Not initDataDisp() Then
                Call COMMONMDL.errProc("frmMT00_Load", "初期設定に失敗しました。")
            End If


        Catch ex As Exception

            Call COMMONMDL.errProc("frmMT00_Load", ex.ToString)

        End Try

    End Sub

#End Region

#Region "決算日セットイベント"

    ''' <summary>
    ''' Rebuilds the closing-day list cmbkeday from cmbmonth: 31 days for 01, 03, 05, 07, 08, 10 and
    ''' 12, leapyear's result for 02, and 30 for any other text. With the "04" that initDataDisp
    ''' puts in cmbmonth, the Else branch gives "01" to "30".
    ''' </summary>
    Private Sub cmbmonth_Click(ByVal sender As System.Object, _
                               ByVal byvale As System.EventArgs) Handles cmbmonth.Click
        Dim c As Integer = 0
        Dim aryDay() As String

        Dim dayDef() As String = New String() {"01", "02", "03", "04", "05", "06", _
                                                "07", "08", "09", "10", "11", "12", _
                                                "13", "14", "15", "16", "17", "18", _
                                                "19", "20", "21", "22", "23", "24", _
                                                "25", "26", "27", "28", "29", "30", "31"}
        aryDay = dayDef

        Try

            cmbkeday.Items.Clear()
            '決算日設定
            If cmbmonth.Text = "01" Or cmbmonth.Text = "03" Or cmbmonth.Text = "05" Or cmbmonth.Text = "07" Or cmbmonth.Text = "08" Or _
               cmbmonth.Text = "10" Or cmbmonth.Text = "12" Then
                For c = 0 To UBound(aryDay)
                    cmbkeday.Items.Add(aryDay(c))
                Next

            ElseIf cmbmonth.Text = "02" Then
                ' leapyear's return value is used as the day count, so a return of 29 adds "01" to
                ' "29"; a non-numeric year makes CInt throw into the Catch.
                For c = 0 To leapyear(CInt(cmbyear.Text)) - 1
                    cmbkeday.Items.Add(aryDay(c))

                Next
            Else
                ' The range 0 to 29 adds 30 items, "01" to "30"; this branch is also taken when
                ' the month text is "--".
                For c = 0 To 29
                    cmbkeday.Items.Add(aryDay(c))
                Next
            End If
            cmbkeday.SelectedIndex = 0

        Catch ex As Exception

            Call COMMONMDL.errProc("frmMT00-cmbmonth_Click", ex.ToString)

        End Try

    End Sub
    ''' <summary>
    ''' Applies the same day-list rule to the first tax-rate change date. It also fires when setDate
    ''' or setClrDate assigns cmb_h_month.SelectedIndex; they fill the year first, so the year read
    ''' here is current, and they then replace the day list built here.
    ''' </summary>
    Private Sub cmb_h_month_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_h_month.SelectedIndexChanged

        Dim c As Integer = 0
        Dim aryDay() As String

        Dim dayDef() As String = New String() {"01", "02", "03", "04", "05", "06", _
                                                "07", "08", "09", "10", "11", "12", _
                                                "13", "14", "15", "16", "17", "18", _
                                                "19", "20", "21", "22", "23", "24", _
                                                "25", "26", "27", "28", "29", "30", "31"}
        aryDay = dayDef

        Try

            cmb_h_day.Items.Clear()
            '月の末日をセット
            If cmb_h_month.Text = "01" Or cmb_h_month.Text = "03" Or cmb_h_month.Text = "05" Or cmb_h_month.Text = "07" Or cmb_h_month.Text = "08" Or _
               cmb_h_month.Text = "10" Or cmb_h_month.Text = "12" Then
                For c = 0 To UBound(aryDay)
                    cmb_h_day.Items.Add(aryDay(c))
                Next

            ElseIf cmb_h_month.Text = "02" Then
                ' When the year shows "--" and the month is 02, CInt throws and the Catch reports
                ' it, leaving cmb_h_day cleared.
                For c = 0 To leapyear(CInt(cmb_h_year.Text)) - 1
                    cmb_h_day.Items.Add(aryDay(c))

                Next
            Else
                For c = 0 To 29
                    cmb_h_day.Items.Add(aryDay(c))
                Next
            End If
            cmb_h_day.SelectedIndex = 0

        Catch ex As Exception

            Call COMMONMDL.errProc("frmMT00-cmb_h_month_SelectedIndexChanged", ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Same day-list rule as cmb_h_month_SelectedIndexChanged, applied to the next tax-rate change
    ''' date (cmb_n_year, cmb_n_month, cmb_n_day).
    ''' </summary>
    Private Sub cmb_n_month_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_n_month.SelectedIndexChanged

        Dim c As Integer = 0
        Dim aryDay() As String

        Dim dayDef() As String = New String() {"01", "02", "03", "04", "05", "06", _
                                                "07", "08", "09", "10", "11", "12", _
                                                "13", "14", "15", "16", "17", "18", _
                                                "19", "20", "21", "22", "23", "24", _
                                                "25", "26", "27", "28", "29", "30", "31"}
        aryDay = dayDef

        Try

            cmb_n_day.Items.Clear()
            '月の末日をセット
            If cmb_n_month.Text = "01" Or cmb_n_month.Text = "03" Or cmb_n_month.Text = "05" Or cmb_n_month.Text = "07" Or cmb_n_month.Text = "08" Or _
               cmb_n_month.Text = "10" Or cmb_n_month.Text = "12" Then
                For c = 0 To UBound(aryDay)
                    cmb_n_day.Items.Add(aryDay(c))
                Next

            ElseIf cmb_n_month.Text = "02" Then
                For c = 0 To leapyear(CInt(cmb_n_year.Text)) - 1
                    cmb_n_day.Items.Add(aryDay(c))

                Next
            Else
                For c = 0 To 29
                    cmb_n_day.Items.Add(aryDay(c))
                Next
            End If
            cmb_n_day.SelectedIndex = 0

        Catch ex As Exception

            Call COMMONMDL.errProc("frmMT00-cmb_n_month_SelectedIndexChanged", ex.ToString)

        End Try

    End Sub

#End Region

#Region "基本設定更新イベント"

    ''' <summary>
    ''' Validates the input, converts the controls to codes, writes FC00 in one UPDATE and, when
    ''' frmInpDen is open, refreshes its date combos and this form.
    ''' </summary>
    Private Sub toolstripUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim FC00sel As String = Nothing
        Dim FC00upd As String = Nothing
        ' dateWork(0) holds the first change date written to FC00210; dateWork(1) holds the next
        ' change date written to FC00250.
        Dim dateWork(1) As String

        Try
            '入力チェック
            If inpCheck() = Nothing Then

                '更新処理

                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                ' Joins year, month and day with sMark, the same separator setDate splits on when
                ' the row is shown again.
                dateWork(0) = cmb_h_year.Text & sMark
                dateWork(0) &= cmb_h_month.Text & sMark
                dateWork(0) &= cmb_h_day.Text

                ' Any part left at "--" makes the text fail IsDate, so the column is written from
                ' spaceSet(Nothing) instead of a date.
                If Not IsDate(dateWork(0)) Then dateWork(0) = Nothing

                dateWork(1) = cmb_n_year.Text & sMark
                dateWork(1) &= cmb_n_month.Text & sMark
                dateWork(1) &= cmb_n_day.Text

                If Not IsDate(dateWork(1)) Then dateWork(1) = Nothing


                ' This is the same FZ50 query initDataDisp uses to lock cmbSuryo; it is passed to
                ' FC00UPD together with the quantity code.
                FC00sel = "select * from FZ50 where FZ50010 = '3'"
                FC00sel &= " or FZ50010 = '5'"

                ' Free-text fields have each ' doubled so the text stays inside its SQL string
                ' literal; for example, a'b is written as 'a''b'.
                FC00upd = "update FC00 set FC00040 = '" & rekiKub() & "',"
                FC00upd &= "FC00050 = '" & spaceSet(Replace(henkan.Text, "'", "''")) & "',"
                FC00upd &= "FC00060 = '" & spaceSet(Replace(gen.Text, "'", "''")) & "',"
                ' Columns FC00070 to FC00120 and FC00140 to FC00170 are written as a single space
                ' on every update.
                FC00upd &= "FC00070 = ' ',"
                FC00upd &= "FC00080 = ' ',"
                FC00upd &= "FC00090 = ' ',"
                FC00upd &= "FC00100 = ' ',"
                FC00upd &= "FC00110 = ' ',"
                FC00upd &= "FC00120 = ' ',"
                FC00upd &= "FC00130 = '" & spaceSet(Replace(txtMail.Text, "'", "''")) & "',"
                FC00upd &= "FC00140 = ' ',"
                FC00upd &= "FC00150 = ' ',"
                FC00upd &= "FC00160 = ' ',"
                FC00upd &= "FC00170 = ' ',"
                FC00upd &= "FC00180 = '" & zeiKub() & "',"
                ' The rates are written as unquoted numbers through CSng; text that is not numeric
                ' makes CSng throw, the Catch reports it, and nothing is sent.
                FC00upd &= "FC00190 = " & CSng(zei.Text) & ","
                FC00upd &= "FC00200 = '" & zeihasuKub() & "',"
                FC00upd &= "FC00210 = '" & spaceSet(dateWork(0)) & "',"
                FC00upd &= "FC00220 = " & CSng(henkouzei.Text) & ","
                ' The reduced rates are stored as text after a round trip through CSng: "8.00"
                ' becomes 8, then "8", and is written as '8'.
                FC00upd &= "FC00230 = '" & CStr(CSng(henkou_k.Text)) & "',"
                FC00upd &= "FC00240 = '" & cmbkesan.Text & "',"
                FC00upd &= "FC00250 = '" & spaceSet(dateWork(1)) & "',"
                FC00upd &= "FC00260 = " & CSng(nextzei.Text) & ","
                FC00upd &= "FC00270 = '" & CStr(CSng(nextzei_k.Text)) & "',"
                FC00upd &= "FC00280 = '" & cmbkeday.Text & "',"
                ' The amount rounding code comes from kHasuKub and the stock one from hasuKub. An
                ' unmatched name gives Nothing, which concatenates as an empty string.
                FC00upd &= "FC00290 = '" & kHasuKub(cmbkHasu.Text) & "',"
                FC00upd &= "FC00300 = '" & hasuKub(cmbHasu.Text) & "',"
                FC00upd &= "FC00310 = '" & zaikoKub() & "',"
                FC00upd &= "FC00320 = '" & suryoKub() & "'"
                FC00upd &= " where FC00010 = '1';"

                '基本設定テーブル更新
                If Not FETCHCLS.FC00UPD(FC00sel, FC00upd, suryoKub()) Then
                    Call COMMONMDL.errProc("frmMT00-cmdUpd_Click", "基本設定の更新に失敗しました。")
                    Exit Sub
                End If
                ' Each refresh step runs only after the previous one succeeds, and any failing
                ' step gives the same message; initDataDisp runs only after all three succeed.
                If frmInpDen.Visible = True Then
                    If COMMONMDL.setNen(frmInpDen.cmbNen, Nothing, False, False) Then
                        If COMMONMDL.setMdate(frmInpDen.cmbMonth, Nothing, False) Then
                            If COMMONMDL.setDay(frmInpDen.cmbDay, Nothing) Then
                                If Not initDataDisp() Then
                                    Call COMMONMDL.errProc("frmMT00-toolstripUpd_Click", "ﾃﾞｰﾀ再表示に失敗しました。")
                                End If
                            Else
                                Call COMMONMDL.errProc("frmMT00-toolstripUpd_Click", "伝票日付再表示に失敗しました。")
                            End If
                        Else
                            Call COMMONMDL.errProc("frmMT00-toolstripUpd_Click", "伝票日付再表示に失敗しました。")
                        End If
                    Else
                        Call COMMONMDL.errProc("frmMT00-toolstripUpd_Click", "伝票日付再表示に失敗しました。")
                    End If

                End If

            Else
                ' inpCheck is called a second time here to get the message text for the box.
                MsgBox(inpCheck, MsgBoxStyle.Exclamation, "基本設定変更")
            End If

        Catch ex As Exception
            Call COMMONMDL.errProc("frmMT00-toolstripUpd_Click", ex.ToString)
        Finally
            ' The Finally block runs after the Exit Sub and after any exception, so the wait
            ' cursor never stays on.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub
#End Region

#Region "終了ボタン"

    Private Sub toolstripEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Me.Close()

        Catch ex As Exception

            Call COMMONMDL.errProc("frmMT00_Load-toolstripEnd_Click", ex.ToString)

        End Try
    End Sub

#End Region

#Region "初期データセット処理"

    ''' <summary>
    ''' Fills every settings control from the FC00 row and returns True. If fetchFC00 fails, it
    ''' reports the failure itself and returns without filling anything. Other exceptions are
    ''' rethrown to the caller's Catch.
    ''' </summary>
    Private Function initDataDisp() As Boolean
        Dim FC00data As New FETCHCLS.FC00TYPE
        Dim cnt As Integer = 0
        Dim cmbNout As String = Nothing
        Dim sqlSV As String = Nothing
        Dim cmbWRK As String = Nothing

        Try
            If Not FETCHCLS.fetchFC00(FC00data) Then
                Call COMMONMDL.errProc("frmMT00-initDataDisp", "基本設定の取得に失敗しました。")
                Return True
            End If

            '暦区分
            If FC00data.FC00040R = "1" Then
                opSei.Checked = True
            ElseIf FC00data.FC00040R = "2" Then
                opWa.Checked = True
            End If
            sqlSV = "select * from FZ50"
            ' When tranExist finds rows in FZ50, or failing that in FZ60, the calendar choice is
            ' locked.
            If FETCHCLS.tranExist(sqlSV) Then
                opSei.Enabled = False
                opWa.Enabled = False
            Else
                sqlSV = Nothing
                sqlSV = "select * from FZ60"
                If FETCHCLS.tranExist(sqlSV) Then
                    opSei.Enabled = False
                    opWa.Enabled = False
                End If
            End If
            '暦変換定数[FC00050]
            henkan.Text = FC00data.FC00050R
            '元号[FC00060]
            gen.Text = FC00data.FC00060R
            '決算月[FC00240]
            With cmbkesan
                .Items.Clear()
                ' The stored month goes first, then 1 to 12 without it: a stored "3" gives 3, 1,
                ' 2, 4 … 12 with 3 selected. Because of CInt, a stored "03" also removes 3.
                .Items.Add(FC00data.FC00240R)
                For cnt = 1 To 12
                    If Not cnt = CInt(FC00data.FC00240R) Then
                        .Items.Add(cnt)
                    End If
                Next
                .SelectedIndex = 0
            End With
            '決算日[FC00280]
            If FC00data.FC00280R = " " Then
                ' A single space means no closing day is stored, so "31" is shown.
                cmbNout = "31"
            Else
                cmbNout = FC00data.FC00280R
            End If
            Call cmbDaySet(cmbNout)
            '端数処理[FC00200]:デフォルト端数処理[FC00290]:在庫端数処理
            Dim Hasu_ran() As String
            ' Position is code minus 1, so "1" is 四捨五入, "2" is 切上げ and "3" is 切捨て, matching
            ' hasuKub on the way back.
            Dim Hasu_Ary As String() = New String() {"四捨五入", "切上げ", "切捨て"}
            Hasu_ran = Hasu_Ary

            With cmbHasu
                .Items.Clear()
                ' A valid code puts its label first and selected; for example, "3" gives 切捨て,
                ' 四捨五入, 切上げ. Any other value gives the default order with 四捨五入 selected.
                If FC00data.FC00300R = "1" Or FC00data.FC00300R = "2" Or FC00data.FC00300R = "3" Then
                    .Items.Add(Hasu_ran(CInt(FC00data.FC00300R) - 1))
                    For cnt = LBound(Hasu_ran) To UBound(Hasu_ran)
                        If Not CInt(FC00data.FC00300R) = cnt + 1 Then
                            .Items.Add(Hasu_ran(cnt))
                        End If
                    Next
                Else
                    For cnt = LBound(Hasu_ran) To UBound(Hasu_ran)
                        .Items.Add(Hasu_ran(cnt))
                    Next
                End If
                .SelectedIndex = 0
            End With

            With cmbkHasu
                ' This list uses a different order, 2 for 切捨て and 3 for 切上げ, matching kHasuKub,
                ' which saves FC00290.
                Hasu_Ary = New String() {"四捨五入", "切捨て", "切上げ"}
                Hasu_ran = Hasu_Ary
                .Items.Clear()
                If FC00data.FC00290R = "1" Or FC00data.FC00290R = "2" Or FC00data.FC00290R = "3" Then
                    .Items.Add(Hasu_ran(CInt(FC00data.FC00290R) - 1))
                    For cnt = LBound(Hasu_ran) To UBound(Hasu_ran)
                        If Not CInt(FC00data.FC00290R) = cnt + 1 Then
                            .Items.Add(Hasu_ran(cnt))
                        End If
                    Next
                Else
                    For cnt = LBound(Hasu_ran) To UBound(Hasu_ran)
                        .Items.Add(Hasu_ran(cnt))
                    Next
                End If
                .SelectedIndex = 0
            End With
            '評価方法[FC00310]
            Dim Zaiko_ran() As String
            ' Position is code minus 1: "1" is 最終原価 and "2" is 移動平均, the reverse of zaikoKub.
            Dim Zaiko_Ary As String() = New String() {"最終原価", "移動平均"}
            Zaiko_ran = Zaiko_Ary

            With cmbZaiko
                .Items.Clear()
                If FC00data.FC00310R = "1" Or FC00data.FC00310R = "2" Then
                    .Items.Add(Zaiko_ran(CInt(FC00data.FC00310R) - 1))
                    For cnt = LBound(Zaiko_ran) To UBound(Zaiko_ran)
                        If Not CInt(FC00data.FC00310R) = cnt + 1 Then
                            .Items.Add(Zaiko_ran(cnt))
                        End If
                    Next
                Else
                    For cnt = LBound(Zaiko_ran) To UBound(Zaiko_ran)
                        .Items.Add(Zaiko_ran(cnt))
                    Next
                End If
                .SelectedIndex = 0
            End With
            '数量管理[FC00320]
            Dim Suryo_ran() As String
            ' Here the position equals the code itself: "0" is 整数 and "2" is 小数2桁. suryoKub turns
            ' the label back into the digit.
            Dim Suryo_Ary As String() = New String() {"整数", "小数1桁", "小数2桁", "小数3桁"}
            Suryo_ran = Suryo_Ary

            With cmbSuryo
                .Items.Clear()
                If FC00data.FC00320R = "0" Or FC00data.FC00320R = "1" Or FC00data.FC00320R = "2" Or FC00data.FC00320R = "3" Then
                    .Items.Add(Suryo_ran(CInt(FC00data.FC00320R)))
                    For cnt = LBound(Suryo_ran) To UBound(Suryo_ran)
                        If Not CInt(FC00data.FC00320R) = cnt Then
                            .Items.Add(Suryo_ran(cnt))
                        End If
                    Next
                Else
                    For cnt = LBound(Suryo_ran) To UBound(Suryo_ran)
                        .Items.Add(Suryo_ran(cnt))
                    Next
                End If
                .SelectedIndex = 0
                sqlSV = Nothing
                sqlSV = "select * from FZ50 where FZ50010 = '3'"
                sqlSV &= " or FZ50010 = '5'"
                ' The quantity setting is locked once FZ50 has rows with FZ50010 '3' or '5', the
                ' same query the update passes to FC00UPD.
                If FETCHCLS.existCheck(sqlSV) Then
                    .Enabled = False
                End If
            End With
            'メールアドレス[FC00130]
            txtMail.Text = FC00data.FC00130R
            '税通知[FC00180]
            If FC00data.FC00180R = "1" Then
                opden.Checked = True
            ElseIf FC00data.FC00180R = "2" Then
                opseikyu.Checked = True
            ElseIf FC00data.FC00180R = "3" Then
                ophikazei.Checked = True
            End If

            ' The year, month and day combos here each get one fixed value and are disabled, so
            ' the user cannot change them.
            With cmbyear
                .Items.Add("2014")
                .SelectedIndex = 0
                .Enabled = False
            End With

            With cmbmonth
                .Items.Add("04")
                .SelectedIndex = 0
                .Enabled = False
            End With

            With cmbday
                .Items.Add("01")
                .SelectedIndex = 0
                .Enabled = False
            End With
            '税率[FC00190]
            zei.Text = Format(FC00data.FC00190R, "##0.00")

            '端数処理[FC00200]
            If FC00data.FC00200R = "1" Then
                opround.Checked = True
            ElseIf FC00data.FC00200R = "2" Then
                opcut.Checked = True
            ElseIf FC00data.FC00200R = "3" Then
                opup.Checked = True
            End If

            '変更税率適用日付
            If Not IsDate(FC00data.FC00210R) Then
                cmb_n_year.Enabled = False
                cmb_n_month.Enabled = False
                cmb_n_day.Enabled = False
                nextzei.Enabled = False
                nextzei_k.Enabled = False
                If Not setClrDate(FC00data.FC00060R, FC00data.FC00050R, 1) Then
                    Call COMMONMDL.errProc("frmMT00-initDataDisp", "税率変更日付設定に失敗しました。")
                End If
            Else
                cmb_n_year.Enabled = True
                cmb_n_month.Enabled = True
                cmb_n_day.Enabled = True
                nextzei.Enabled = True
                nextzei_k.Enabled = True
                If Not setDate(FC00data.FC00060R, FC00data.FC00050R, FC00data.FC00210R, 1) Then
                    Call COMMONMDL.errProc("frmMT00-initDataDisp", "税率変更日付表示に失敗しました。")
                End If
                '次回税率適用日付
                If IsDate(FC00data.FC00250R) Then
                    If Not setDate(FC00data.FC00060R, FC00data.FC00050R, FC00data.FC00250R, 2) Then
                        Call COMMONMDL.errProc("frmMT00-initDataDisp", "税率変更日付表示に失敗しました。")
                    End If
                Else
                    If Not setClrDate(FC00data.FC00060R, FC00data.FC00050R, 2) Then
                        Call COMMONMDL.errProc("frmMT00-initDataDisp", "税率変更日付表示に失敗しました。")
                    End If
                End If
            End If

            '変更税率
            henkouzei.Text = Format(FC00data.FC00220R, "##0.00")

            '変更税率軽減
            henkou_k.Text = Format(FC00data.FC00230R, "##0.00")

            '次回変更税率
            nextzei.Text = Format(FC00data.FC00260R, "##0.00")

            '次回変更税率軽減
            nextzei_k.Text = Format(FC00data.FC00270R, "##0.00")

            '画面制御
            lbZei.Text = "2014年4月1日以前は5%税率にて算定を行います"

            Return True

        Catch ex As Exception

            ' The exception is rethrown so the caller's Catch reports it through errProc.
            Throw

        End Try
    End Function

#Region "基本設定書式クリア"
    ''' <summary>
    ''' Resets one date group to "--": cmbSw 1 picks the cmb_h combos and any other value picks the
    ''' cmb_n combos. The year list is "--" plus 2015 to 2024, the month list is "--" plus 01 to 12,
    ''' and the day list is only "--". On an exception it returns False.
    ''' </summary>
    Private Function setClrDate(ByVal RKB As String, ByVal RHK As String, ByVal cmbSw As Integer) As Boolean
        Dim cmbHour As System.Windows.Forms.ComboBox
        Dim cmbMin As System.Windows.Forms.ComboBox
        Dim cmbSec As System.Windows.Forms.ComboBox
        Dim YmdAry() As String
        Dim YearRange() As String
        Dim YMDSplitAry() As String
        Dim rtc As Integer = 0

        Try
            setClrDate = True

            Dim CAr() As String = New String() {"2015", "2016", "2017", "2018", _
                                                "2019", "2020", "2021", "2022", _
                                                "2023", "2024"}
            YearRange = CAr

            Dim YMDAr() As String = New String() {"01", "02", "03", "04", "05", "06", _
                                                  "07", "08", "09", "10", "11", "12"}
            YmdAry = YMDAr

            Dim MSAr() As String = New String() {"01", "02", "03", "04", "05", "06", _
                                                "07", "08", "09", "10", "11", "12", _
                                                "13", "14", "15", "16", "17", "18", _
                                                "19", "20", "21", "22", "23", "24", _
                                                "25", "26", "27", "28", "29", "30", "31"}

            YMDSplitAry = MSAr

            If cmbSw = 1 Then
                cmbHour = Me.cmb_h_year
                cmbMin = Me.cmb_h_month
                cmbSec = Me.cmb_h_day
            Else
                cmbHour = Me.cmb_n_year
                cmbMin = Me.cmb_n_month
                cmbSec = Me.cmb_n_day
            End If

            With cmbHour
                .Items.Clear()
                .Items.Add("--")
                For rtc = LBound(YearRange) To UBound(YearRange)
                    .Items.Add(YearRange(rtc))
                Next
                .SelectedIndex = 0
            End With

            With cmbMin
                .Items.Clear()
                .Items.Add("--")
                For rtc = LBound(YmdAry) To UBound(YmdAry)
                    .Items.Add(YmdAry(rtc))
                Next
                ' This assignment fires the month SelectedIndexChanged handler, which adds 30
                ' days; the day block below then clears them back to "--".
                .SelectedIndex = 0
            End With

            With cmbSec
                .Items.Clear()
                .Items.Add("--")
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            setClrDate = False
        End Try
    End Function
    ''' <summary>
    ''' Shows a stored date in one group of combos. Each combo lists the stored part first and
    ''' selected, then the rest of its range, then "--" last. For example, year 2019 gives 2019,
    ''' 2015 … 2018, 2020 … 2024, "--".
    ''' </summary>
    Private Function setDate(ByVal RKB As String, ByVal RHK As String, ByVal strDate As String, ByVal cmbSw As Integer) As Boolean
        Dim cmbHour As System.Windows.Forms.ComboBox
        Dim cmbMin As System.Windows.Forms.ComboBox
        Dim cmbSec As System.Windows.Forms.ComboBox
        Dim MinSecAry() As String
        Dim YmdAry() As String
        Dim YearRange() As String
        Dim YMDSplitAry() As String
        Dim rtc As Integer


        Try
            setDate = True

            Dim CAr() As String = New String() {"2015", "2016", "2017", "2018", _
                                                "2019", "2020", "2021", "2022", _
                                                "2023", "2024"}
            YearRange = CAr

            Dim YMDAr() As String = New String() {"01", "02", "03", "04", "05", "06", _
                                                  "07", "08", "09", "10", "11", "12"}
            YmdAry = YMDAr

            Dim MSAr() As String = New String() {"01", "02", "03", "04", "05", "06", _
                                                "07", "08", "09", "10", "11", "12", _
                                                "13", "14", "15", "16", "17", "18", _
                                                "19", "20", "21", "22", "23", "24", _
                                                "25", "26", "27", "28", "29", "30", "31"}

            YMDSplitAry = MSAr

            If cmbSw = 1 Then
                cmbHour = Me.cmb_h_year
                cmbMin = Me.cmb_h_month
                cmbSec = Me.cmb_h_day
            Else
                cmbHour = Me.cmb_n_year
                cmbMin = Me.cmb_n_month
                cmbSec = Me.cmb_n_day
            End If

            ' strDate must split on sMark into at least three parts; fewer parts raise an index
            ' error and the function returns False.
            MinSecAry = Split(strDate, sMark)
            With cmbHour
                .Items.Clear()
                .Items.Add(MinSecAry(0))
                For rtc = LBound(YearRange) To UBound(YearRange)
                    ' Parts are compared as exact text, so a year outside 2015 to 2024 is still
                    ' shown first, and a part such as "1" does not remove "01".
                    If Not (YearRange(rtc) = MinSecAry(0)) Then
                        .Items.Add(YearRange(rtc))
                    End If
                Next
                .Items.Add("--")
                ' The year is filled before the month so that the month handler, fired when the
                ' month is selected, reads the stored year for February.
                .SelectedIndex = 0
            End With

            With cmbMin
                .Items.Clear()
                .Items.Add(MinSecAry(1))
                For rtc = LBound(YmdAry) To UBound(YmdAry)
                    If Not (YmdAry(rtc) = MinSecAry(1)) Then
                        .Items.Add(YmdAry(rtc))
                    End If
                Next
                .Items.Add("--")
                .SelectedIndex = 0
            End With

            With cmbSec
                .Items.Clear()
                .Items.Add(MinSecAry(2))
                ' All 31 days are offered whatever the month is; only the month handler trims the
                ' list, and it runs before this block.
                For rtc = LBound(YMDSplitAry) To UBound(YMDSplitAry)
                    If Not (YMDSplitAry(rtc) = MinSecAry(2)) Then
                        .Items.Add(YMDSplitAry(rtc))
                    End If
                Next
                .Items.Add("--")
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            setDate = False
        End Try
    End Function
#End Region

#Region "決算日・セットメソッド"
    ''' <summary>
    ''' Fills cmbkeday with the given day first and selected, then 01 to 31 without an exact text
    ''' match. For example, "15" gives 15, 01 … 14, 16 … 31.
    ''' </summary>
    Private Sub cmbDaySet(ByVal cmbDayVal As String)
        Dim c As Integer = 0
        Dim aryDay() As String

        Dim dayDef() As String = New String() {"01", "02", "03", "04", "05", "06", _
                                                "07", "08", "09", "10", "11", "12", _
                                                "13", "14", "15", "16", "17", "18", _
                                                "19", "20", "21", "22", "23", "24", _
                                                "25", "26", "27", "28", "29", "30", "31"}
        aryDay = dayDef
        c = 0
        Try

            With cmbkeday
                .Items.Clear()
                .Items.Add(cmbDayVal)
            End With
            '月の末日をセット
            For c = 0 To UBound(aryDay)
                If Not aryDay(c) = cmbDayVal Then
                    cmbkeday.Items.Add(aryDay(c))
                End If
            Next
            cmbkeday.SelectedIndex = 0

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#End Region

#Region "入力チェック"

    ''' <summary>
    ''' Returns Nothing when every check passes. Each failing check overwrites the message, so only
    ''' the last failure is reported: with opWa checked, a non-numeric henkan and no cmbHasu
    ''' selection, the 端数処理 message is returned.
    ''' </summary>
    Private Function inpCheck() As String
        inpCheck = Nothing


        Try

            If opWa.Checked = True Then '和暦の場合
                If Not IsNumeric(henkan.Text) Then
                    inpCheck = "和暦変換値を入力して下さい。"
                End If
            End If

            If cmbkesan.SelectedIndex = -1 Then
                inpCheck = "決算月を入力して下さい。"
            End If

            If cmbHasu.SelectedIndex = -1 Then
                inpCheck = "端数処理を選択して下さい。"
            End If

        Catch ex As Exception
            Throw
        End Try


    End Function


#End Region

#Region "暦区分名→コード変換"

    ''' <summary>
    ''' opSei gives "1"; anything else, including neither button checked, gives "2".
    ''' </summary>
    Private Function rekiKub() As String
        rekiKub = Nothing
        Try
            If opSei.Checked = True Then
                rekiKub = "1"
            Else
                rekiKub = "2"
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "端数処理名→コード変換"

    ''' <summary>
    ''' Maps the cmbHasu labels to codes 1, 2 and 3 in that list's order; a label it does not know
    ''' gives Nothing.
    ''' </summary>
    Private Function hasuKub(ByVal str As String) As String
        Dim wksStr As String = Nothing
        Try
            If str = "四捨五入" Then
                wksStr = "1"
            ElseIf str = "切上げ" Then
                wksStr = "2"
            ElseIf str = "切捨て" Then
                wksStr = "3"
            End If

            Return wksStr

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' FC00290 is read with the partners' coding (hSet in frmMT10, kingakuCmp): 2 is 切捨て and 3
    ''' is 切上げ.
    ''' </summary>
    Private Function kHasuKub(ByVal str As String) As String
        ' Any other label falls through to hasuKub, so 四捨五入 still gives "1" and unknown text gives
        ' Nothing.
        If str = "切捨て" Then Return "2"
        If str = "切上げ" Then Return "3"
        Return hasuKub(str)
    End Function

#End Region

#Region "テキストボックスにフォーカスが移ったのをフックして全選択する"

    ''' <summary>
    ''' If sender is not a TextBox, tb is Nothing, the With block throws, and the Catch reports it.
    ''' </summary>
    Private Sub TextBox_GotFocus( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs)
        Dim tb As TextBox = TryCast(sender, TextBox)

        Try

            With tb
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception

            Call COMMONMDL.errProc("frmMT00-TextBox_GotFocus", ex.ToString)

        End Try

    End Sub

#End Region

#Region "税処理名→コード変換"

    ''' <summary>
    ''' The first checked button wins: opden gives "1", opseikyu "2", ophikazei "3"; if none is
    ''' checked the result is Nothing. These are the codes initDataDisp reads from FC00180.
    ''' </summary>
    Private Function zeiKub() As String
        zeiKub = Nothing
        Try
            If opden.Checked = True Then
                zeiKub = "1"
                Exit Function
            End If
            If opseikyu.Checked = True Then
                zeiKub = "2"
            ElseIf ophikazei.Checked = True Then
                zeiKub = "3"
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "税端数処理名→コード変換"

    ''' <summary>
    ''' opround gives "1", opcut "2", opup "3", and none gives Nothing, matching how initDataDisp
    ''' reads FC00200.
    ''' </summary>
    Private Function zeihasuKub() As String
        zeihasuKub = Nothing
        Try

            If opround.Checked = True Then
                zeihasuKub = "1"
                Exit Function
            End If
            If opcut.Checked = True Then
                zeihasuKub = "2"
            ElseIf opup.Checked = True Then
                zeihasuKub = "3"
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#Region "在庫処理名→コード変換"

    ''' <summary>
    ''' 最終原価 gives "1" and 移動平均 gives "2"; any other text gives Nothing.
    ''' </summary>
    Private Function zaikoKub() As String
        zaikoKub = Nothing
        Try

            If cmbZaiko.Text = "最終原価" Then
                zaikoKub = "1"
                Exit Function
            End If
            If cmbZaiko.Text = "移動平均" Then
                zaikoKub = "2"
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region

#Region "数量管理名→コード変換"

    Private Function suryoKub() As String
        suryoKub = Nothing
        Try

            If cmbSuryo.Text = "整数" Then
                suryoKub = "0"
                Exit Function
            End If

            ' The third character of the label is the digit: 小数2桁 gives "2". Empty text gives an
            ' empty string.
            suryoKub = Mid(cmbSuryo.Text, 3, 1)

        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region

#Region "基本設定メニュー"

    ''' <summary>
    ''' Loads both icons from the icons folder under the application path. The Click handlers are
    ''' attached only after both bitmaps load, so an icon that cannot be loaded sends control to the
    ''' Catch before the buttons are wired.
    ''' </summary>
    Private Sub toolStripMenuSet(ByVal toolStripName As System.Windows.Forms.ToolStrip)

        Try

            With Me.toolStripItemUpd
                .Text = "更新(&U)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_refresh_blue.gif")
            End With
            toolStripName.Items.Add(toolStripItemUpd)

            With Me.toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_stop.gif")
            End With
            toolStripName.Items.Add(toolStripItemEnd)

            AddHandler toolStripItemUpd.Click, AddressOf toolstripUpd_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click

        Catch ex As Exception

            Call COMMONMDL.errProc("frmMT00-toolStripMenuSet", ex.ToString)

        End Try

    End Sub

#End Region

End Class
