''' <summary>
''' Slip search panel beside frmInpDen: lists the slips of the kind on frmInpDen's current tab
''' (their FZ50 total rows, line 99) for one month, optionally only the partner on the slip, and
''' shows the chosen one on frmInpDen. It stays open until closed.
''' </summary>
Public Class frmDenSearch

    ''' <summary>
    ''' Lists one month's slip total rows from FZ50 and shows the chosen slip on frmInpDen. Load and
    ''' the search button both call listSet, which refills denArrayList and denlist in the same
    ''' order. Because of that order, a list index also indexes denArrayList, and denDisp relies on
    ''' this when OK, double-click or Enter picks a row. The slip kind comes from frmInpDen's tab
    ''' index, which is read again on each call.
    ''' </summary>
    Private denArrayList As New ArrayList   '一覧の伝票（denlistと同じ順）

    Private Sub frmDenSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim denMei() As String = {"仕入伝票検索", "支払伝票検索", "出庫伝票検索"}
        Try
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            ' The tab index, 0 to 2, picks the title and must stay within denMei's three entries.
            Me.Text = denMei(frmInpDen.DenTab.SelectedIndex)
            '伝票入力画面の伝票日付の月で検索する
            If setNen(cmbNen, denInpDate(), True, False) And setMdate(cmbMonth, denInpDate(), True) Then
                ' The year and month boxes start from the entry form's slip date, so the first
                ' list covers that month.
                If Not listSet() Then errProc("frmDenSearch_Load", "伝票一覧の表示に失敗しました。")
            Else
                errProc("frmDenSearch_Load", "伝票日付設定に失敗しました。")
            End If
        Catch ex As Exception
            errProc("frmDenSearch_Load", ex.ToString)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            If Not listSet() Then errProc("frmDenSearch-btnSearch_Click", "伝票一覧の表示に失敗しました。")
        Catch ex As Exception
            errProc("frmDenSearch-btnSearch_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a row takes the same path as OK.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click, denlist.DoubleClick
        Try
            denDisp()
        Catch ex As Exception
            errProc("frmDenSearch-btnOk_Click", ex.ToString)
        End Try
    End Sub

    Private Sub denlist_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles denlist.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then denDisp()
        Catch ex As Exception
            errProc("frmDenSearch-denlist_KeyDown", ex.ToString)
        End Try
    End Sub

    Private Sub btnCan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCan.Click
        Try
            Me.Dispose()
        Catch ex As Exception
            errProc("frmDenSearch-btnCan_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' 伝票一覧作成：伝票区分・月（・取引先）の合計行を日付・伝票No順に表示する
    ''' </summary>
    Private Function listSet() As Boolean
        Dim denCode() As String = {"3", "4", "5"}
        Dim strSQL As String
        Dim strMonth As String
        Dim toriList As New ArrayList
        Dim strName As String
        Try
            strMonth = cnvSeireki(cmbNen.Text & sMark & cmbMonth.Text)
            ' Tab index 0, 1 or 2 maps to slip kind 3, 4 or 5. FZ50060 = 99 keeps only total rows,
            ' and rows marked '*' in FZ50260 are left out.
            strSQL = "select * from FZ50 where FZ50010 = '" & denCode(frmInpDen.DenTab.SelectedIndex) & "'"
            strSQL &= " and FZ50060 = 99 and FZ50260 <> '*'"
            strSQL &= " and FZ50040 between '" & strMonth & sMark & "01' and '" & strMonth & sMark & lastDay & "'"
            If chkTrSel.Checked Then
                ' Single quotes in the partner code are doubled so the code stays one SQL literal.
                strSQL &= " and FZ50070 = '" & Replace(Trim(frmInpDen.txtTrCode.Text), "'", "''") & "'"
            End If
            strSQL &= " order by FZ50040,FZ50050"

            denlist.Items.Clear()
            If Not FETCHCLS.fetchDenData(strSQL, frmInpDen.DenTab.SelectedIndex, denArrayList, toriList) Then Return False
            For Each den As FETCHCLS.denHeader In denArrayList
                strName = Nothing
                ' If several partners match, the last one's name is kept. If none match, the name
                ' stays empty.
                For Each tori In toriList
                    If tori.FT10020R = Trim(den.den070) Then strName = tori.FT10030R
                Next
                ' For example, slip 123 with amount 1234567 shows as 0000000123, followed by the
                ' amount "  1,234,567" right-aligned in 11 characters.
                denlist.Items.Add(den.den030 & "  " & Format(den.den050, "0000000000") & "  " & _
                                  Format(den.den200, "#,##0").PadLeft(11) & "  " & Trim(den.den070) & " " & strName)
            Next
            ' Preselecting the first row lets Enter or OK act without a click. An empty result
            ' leaves nothing selected, and denDisp then prompts.
            If denlist.Items.Count <> 0 Then denlist.SelectedIndex = 0
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 選択した伝票を伝票入力画面に表示する（伝票DispMainは明細をクリアしないので先にクリアする）
    ''' </summary>
    Private Sub denDisp()
        Dim strMsg As String
        Try
            If denlist.SelectedIndex = -1 Then
                MsgBox("伝票を選択してください", MsgBoxStyle.Information, "伝票検索")
                Exit Sub
            End If
            If frmInpDen.DenTab.SelectedIndex = 0 Then
                shifrmClear(True)
            ElseIf frmInpDen.DenTab.SelectedIndex = 1 Then
                harfrmClear(True)
            Else
                syuTxtClear(True)
            End If
            ' Tab index plus 2 gives the kind passed on, so tab 0 sends "2".
            strMsg = 伝票DispMain(denArrayList(denlist.SelectedIndex).den050, CStr(frmInpDen.DenTab.SelectedIndex + 2))
            If strMsg <> Nothing Then
                MsgBox(strMsg, MsgBoxStyle.Exclamation, "伝票検索")
            End If
            ' Keeps this panel in front of frmInpDen after the slip is shown, so another slip can
            ' be picked.
            Me.BringToFront()
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
