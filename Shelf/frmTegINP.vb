Option Explicit On

''' <summary>
''' 手形期日入力：支払伝票の手形（FZ50 伝票区分4・取引5）に手形期日（FZ50240）を入れ、決済（FZ50260 '1'）・
''' 未決済（'0'）を付ける。決済の手形は手形一覧表の決済側と未決済手形残に分かれる。
''' </summary>
Public Class frmTegINP

    ' 一覧に表示中の手形（一覧の行と同じ順）
    Private tegArray As New ArrayList

    ''' <summary>
    ''' The update and close buttons are created in code, placed on the form's ToolStrip by
    ''' toolStripMenuSet, and get their Click handlers there through AddHandler rather than Handles.
    ''' </summary>
    Private toolStripItemUpd As New ToolStripButton
    Private toolStripItemEnd As New ToolStripButton

    Private Sub frmTegINP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            Call toolStripMenuSet(Me.ToolStrip)
            Call viewInt()
            ' opMi must be checked before dataDisp runs, because dataDisp reads opMi.Checked to
            ' choose between the unsettled filter and the settled filter.
            opMi.Checked = True
            Call dataDisp()
        Catch ex As Exception
            Call errProc("frmTegINP_Load", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Both option buttons share this handler, so switching views always reloads the list from the
    ''' table.
    ''' </summary>
    Private Sub opMi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opMi.Click, opKs.Click
        Try
            Call dataDisp()
        Catch ex As Exception
            Call errProc("frmTegINP-opMi_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' 選択した手形を入力欄に出す
    ''' </summary>
    Private Sub tgView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tgView.SelectedIndexChanged
        Try
            If tgView.SelectedIndices.Count > 0 Then
                ' The list row index is used directly as an index into tegArray. This works
                ' because dataDisp adds one list item per fetched note, in fetch order.
                With tegArray(tgView.SelectedIndices(0))
                    lblDenNo.Text = .FZ50050R
                    ' The customer name is read from list column 3, which dataDisp has already
                    ' resolved through FT10, so no second lookup is needed.
                    lblTkName.Text = tgView.SelectedItems(0).SubItems(3).Text
                    txtTgDate.Text = Trim(.FZ50240R)
                    ' Only the flag "1" ticks the box; any other value shows the note as
                    ' unsettled.
                    chkKessai.Checked = (.FZ50260R = "1")
                End With
            End If
        Catch ex As Exception
            Call errProc("frmTegINP-tgView_SelectedIndexChanged", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' 更新：選んだ手形の期日と決済を、その手形の行（キー）に書く
    ''' </summary>
    Private Sub toolstripUpd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' An empty date field leaves strDate as a single space, and that space is what gets
        ' written to FZ50240.
        Dim strDate As String = " "
        Try
            If tgView.SelectedIndices.Count = 0 Then
                MsgBox("手形を選択してください", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "手形期日入力")
                Exit Sub
            End If
            ' 期日は空（未定）か日付。手形一覧表と同じ yyyy/MM/dd で保存する
            If Trim(txtTgDate.Text) <> Nothing Then
                If Not IsDate(txtTgDate.Text) Then
                    MsgBox("手形期日が正しくありません", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "手形期日入力")
                    txtTgDate.Focus()
                    Exit Sub
                End If
                strDate = Format(CDate(txtTgDate.Text), "yyyy/MM/dd")
            End If
            With tegArray(tgView.SelectedIndices(0))
                ' The row is located by the note's FZ50050 and FZ50060 together with the same
                ' '4'/'5' filter that dataDisp uses, so every row matching that key receives the
                ' new date and flag.
                exeParamSQL("update FZ50 set FZ50240 = ?, FZ50260 = ? where FZ50010 = '4' and FZ50020 = '5' and FZ50050 = ? and FZ50060 = ?", _
                            strDate, IIf(chkKessai.Checked, "1", "0"), .FZ50050R, .FZ50060R)
            End With
            ' The reload rebuilds the list and clears the input fields. A note whose flag no
            ' longer fits the current view disappears from the list.
            Call dataDisp()
        Catch ex As Exception
            Call errProc("frmTegINP-toolstripUpd_Click", ex.ToString)
        End Try
    End Sub

    Private Sub toolstripEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Me.Close()
        Catch ex As Exception
            Call errProc("frmTegINP-toolstripEnd_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' 未決済（FZ50260が'1'以外）または決済の手形を期日順に一覧表示し、入力欄をクリアする
    ''' </summary>
    Private Sub dataDisp()
        Dim strSQL As String = Nothing
        Dim FT10Array As New ArrayList
        Dim tkCode As New ArrayList
        Dim itm As ListViewItem
        Dim idx As Integer = 0
        Dim i As Integer = 0
        Try
            strSQL = "select * from FZ50 where FZ50010 = '4' and FZ50020 = '5'"
            ' Rows with FZ50060 = 99 or FZ50260 = '*' are excluded from both views.
            strSQL &= " and FZ50060 <> 99 and FZ50260 <> '*'"
            If opMi.Checked Then
                ' Any flag value other than '1', such as '0', counts as unsettled.
                strSQL &= " and FZ50260 <> '1'"
            Else
                strSQL &= " and FZ50260 = '1'"
            End If
            strSQL &= " order by FZ50240,FZ50070,FZ50040"
            ' The list, the selection handler and the update handler all read tegArray, so they
            ' depend on its row order matching this ORDER BY.
            Call fetchMei(strSQL, tegArray)

            ' tkCode is filled in the same order as FT10Array, so an IndexOf result on tkCode is
            ' also an index into FT10Array. If the fetch fails, tkCode stays empty and every name
            ' column is blank.
            If fetchFT10("select * from FT10 where FT10010 = '1' order by FT10020", FT10Array) Then
                For i = 0 To FT10Array.Count - 1
                    tkCode.Add(FT10Array(i).FT10020R)
                Next
            End If

            With tgView
                .Items.Clear()
                For i = 0 To tegArray.Count - 1
                    itm = New ListViewItem(CStr(tegArray(i).FZ50240R))
                    itm.SubItems.Add(tegArray(i).FZ50040R)
                    itm.SubItems.Add(CStr(tegArray(i).FZ50050R))
                    idx = tkCode.IndexOf(tegArray(i).FZ50070R)
                    If idx <> -1 Then
                        itm.SubItems.Add(FT10Array(idx).FT10030R)
                    Else
                        itm.SubItems.Add("")
                    End If
                    itm.SubItems.Add(tegArray(i).FZ50120R)
                    ' For example, 50000 is shown as "50,000".
                    itm.SubItems.Add(Format(tegArray(i).FZ50200R, "#,##0"))
                    itm.SubItems.Add(tegArray(i).FZ50140R)
                    itm.SubItems.Add(tegArray(i).FZ50230R)
                    .Items.Add(itm)
                Next
            End With

            ' The fields are cleared so that no values remain from a row that is no longer
            ' selected.
            lblDenNo.Text = Nothing
            lblTkName.Text = Nothing
            txtTgDate.Text = Nothing
            chkKessai.Checked = False
        Catch ex As Exception
            ' The exception is rethrown so that the calling handler reports it through errProc
            ' under its own name.
            Throw
        End Try
    End Sub

    Private Sub viewInt()
        Try
            With tgView
                .Columns.Clear()
                .View = View.Details
                .LabelEdit = False
                ' The selected row stays highlighted while focus moves to the date box.
                .HideSelection = False
                ' Single selection means SelectedIndices(0) is the only note the handlers act on.
                .MultiSelect = False
                .FullRowSelect = True
                .GridLines = True
                ' 手形一覧表（期日順）と同じ列
                .Columns.Add("手形期日", 80, HorizontalAlignment.Left)
                .Columns.Add("振出日", 80, HorizontalAlignment.Right)
                .Columns.Add("伝票No", 60, HorizontalAlignment.Right)
                .Columns.Add("取引先名", 100, HorizontalAlignment.Left)
                .Columns.Add("手形No", 60, HorizontalAlignment.Left)
                .Columns.Add("金額", 80, HorizontalAlignment.Right)
                .Columns.Add("銀行名", 100, HorizontalAlignment.Left)
                .Columns.Add("備考", 80, HorizontalAlignment.Left)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub toolStripMenuSet(ByVal toolStripName As System.Windows.Forms.ToolStrip)
        Try
            With toolStripItemUpd
                .Text = "更新(&U)"
                ' If a bitmap fails to load, the exception skips the AddHandler lines below, so
                ' the buttons are left without Click handlers.
                .Image = New Bitmap(GetAppPath() & "/icons/action_refresh_blue.gif")
            End With
            toolStripName.Items.Add(toolStripItemUpd)

            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New Bitmap(GetAppPath() & "/icons/action_stop.gif")
            End With
            toolStripName.Items.Add(toolStripItemEnd)

            AddHandler toolStripItemUpd.Click, AddressOf toolstripUpd_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click
        Catch ex As Exception
            errProc("frmTegINP-toolStripMenuSet", ex.ToString)
        End Try
    End Sub

End Class
