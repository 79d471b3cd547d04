''' <summary>
''' Lets the user delete, in one step, all entry (入庫) or issue (出庫) slips in FZ50 whose FZ50040 date
''' lies between a start and an end date picked from year, month and day combo boxes. On load,
''' shared helpers fill the six combos and entry slips are selected. Changing either month combo
''' rebuilds that side's day list for the month's length and reselects today's day. Deleting checks
''' the range order, fetches matching rows through FZ50ArraySet, and asks for confirmation with
''' their count before running the delete SQL. startDate and endDate rebuild the date strings from
''' the combos on every call, so each query uses the current selections.
''' </summary>
Public Class frmDenDel
    '　フォームロード時
    Private Sub frmDenDel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Start combos are filled before end combos. The first helper that returns False is logged
        ' through errProc and stops the load, so later combos stay empty and opNyu is not checked.
        Try
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle   'フォーム境界

            '開始
            If setNen(cmbStartNen, Nothing, False, False) = False Then
                errProc("frmDenDel_Load", "転送日付(年)に失敗しました。")
                Exit Sub
            End If
            If setMdate(cmbStartMonth, Nothing, False) = False Then
                errProc("frmDenDel_Load", "転送日付(月)に失敗しました。")
                Exit Sub
            End If
            If setDay(cmbStartDay, Nothing) = False Then
                errProc("frmDenDel_Load", "転送日付(日)に失敗しました。")
                Exit Sub
            End If
            '終了
            If setNen(cmbEndNen, Nothing, False, False) = False Then
                errProc("frmDenDel_Load", "転送日付(年)に失敗しました。")
                Exit Sub
            End If
            If setMdate(cmbEndMonth, Nothing, False) = False Then
                errProc("frmDenDel_Load", "転送日付(月)に失敗しました。")
                Exit Sub
            End If
            If setDay(cmbEndDay, Nothing) = False Then
                errProc("frmDenDel_Load", "転送日付(日)に失敗しました。")
                Exit Sub
            End If
            '種別
            opNyu.Checked = True
        Catch ex As Exception
            errProc("frmDenDel_Load", ex.ToString)
        End Try
    End Sub

    '　月☆日セット
    Private Sub cmbStartMonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStartMonth.SelectedIndexChanged
        Try
            ' The year combo is passed too, so February can get 29 days in a leap year.
            If cmbDaySet(cmbStartNen, cmbStartMonth, cmbStartDay) = False Then
                errProc("frmDenDel-cmbStartMonth_SelectedIndexChanged", "処理日付設定に失敗しました。")
                Exit Sub
            End If
        Catch ex As Exception
            errProc("frmDenDel-cmbStartMonth_SelectedIndexChanged", ex.ToString)
        End Try
    End Sub
    Private Sub cmbEndMonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEndMonth.SelectedIndexChanged
        Try
            If cmbDaySet(cmbEndNen, cmbEndMonth, cmbEndDay) = False Then
                errProc("frmDenDel-cmbEndMonth_SelectedIndexChanged", "処理日付設定に失敗しました。")
                Exit Sub
            End If
        Catch ex As Exception
            errProc("frmDenDel-cmbEndMonth_SelectedIndexChanged", ex.ToString)
        End Try
    End Sub
    '　月日日セット
    Private Function cmbDaySet(ByVal cmbNen As ComboBox, ByVal cmbMonth As ComboBox, ByVal cmbDay As ComboBox) As Boolean
        Dim index As Integer
        Dim h1data() As String = {}

        index = 0
        Try
            ' Day labels are two-digit strings. Each branch below adds a prefix of this array, so
            ' its upper index is the month length minus one.
            h1data = {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", _
                     "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", _
                     "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"}
            cmbDay.Items.Clear()
            '１・３・５・７・８・１０・１２
            If cmbMonth.Text = "01" Or cmbMonth.Text = "03" Or _
               cmbMonth.Text = "05" Or cmbMonth.Text = "07" Or _
               cmbMonth.Text = "08" Or cmbMonth.Text = "10" Or _
               cmbMonth.Text = "12" Then
                For index = 0 To UBound(h1data)
                    cmbDay.Items.Add(h1data(index))
                Next
            ElseIf cmbMonth.Text = "02" Then
                '閏年
                If leapyear(cmbNen.Text) = 29 Then
                    ' A leapyear result of 29 gives indices 0 to 28, that is "01" to "29".
                    For index = 0 To 28
                        cmbDay.Items.Add(h1data(index))
                    Next
                Else
                    ' Otherwise February stops at "28".
                    For index = 0 To 27
                        cmbDay.Items.Add(h1data(index))
                    Next
                End If
            Else
                ' Any other month text, including an empty one, gets 30 days, "01" to "30". For
                ' example, "04" ends at "30".
                For index = 0 To 29
                    cmbDay.Items.Add(h1data(index))
                Next
            End If
            ' The day list was just cleared, so daySet picks today's day again, and its result
            ' becomes this function's result.
            If daySet(cmbDay) = True Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    '　日付セット
    Private Function daySet(ByVal cmbName As ComboBox) As Boolean
        Dim hiduke() As String
        Dim index As Integer

        index = 0

        Try
            ' Starts as True. Only an exception, such as today's date string splitting into fewer
            ' than three parts, makes it False.
            daySet = True
            '　初期値セット
            hiduke = Split(CStr(Date.Today), sMark)
            ' Each item is selected in turn until its text equals the third part of today's date,
            ' so that part must be two digits to match. If nothing matches, for example the 31st
            ' in a 30-day month, the loop ends with the last item selected.
            For index = 0 To cmbName.Items.Count - 1
                cmbName.SelectedIndex = index
                If cmbName.Text = hiduke(2) Then
                    Exit For
                End If
            Next
        Catch ex As Exception
            Return False
        End Try
    End Function
    '　「削除」ボタン
    Private Sub tolstripDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolstripDel.Click
        Dim h1Arr As New ArrayList
        Dim h1Msg, h1sqlstr As String
        Dim h1Ans As String = Nothing
        Dim denKub, denKubS As String

        h1Msg = Nothing
        h1sqlstr = Nothing
        denKub = Nothing
        denKubS = Nothing

        Try
            ' Both dates come from cnvSeireki and are compared as strings. An end before the start
            ' stops here, before any query.
            If endDate() < startDate() Then
                MsgBox("日付範囲指定が誤っています。", vbInformation, "伝票一括削除")
                Exit Sub
            End If
            ' denKub "1" means entry slips and "2" means issue slips in FZ50020. Both queries
            ' below combine it with FZ50010 = '5'.
            If opNyu.Checked = True Then
                h1Msg = "入庫伝票"
                denKub = "1"
            Else
                h1Msg = "出庫伝票"
                denKub = "2"
            End If
            ' The prompt shows the number of rows FZ50ArraySet returned. When the fetch reports
            ' False, the no-data message is shown instead and nothing is deleted.
            If FZ50ArraySet(denKub, h1Arr) = True Then
                '削除確認
                h1Ans = MsgBox(h1Arr.Count & "件の" & h1Msg & "を削除します", vbYesNo + vbExclamation, "伝票一括削除")
                If h1Ans = vbYes Then
                    ' The delete reads the date range from the combos again, so it uses whatever
                    ' is selected when Yes is clicked.
                    h1sqlstr = "delete from FZ50 where FZ50010 = '5' and FZ50020 = '" & denKub & "'"
                    h1sqlstr = h1sqlstr & " and FZ50040 between '" & startDate() & "'"
                    h1sqlstr = h1sqlstr & " and '" & endDate() & "'"
                    '削除実行
                    If FETCHCLS.exeSQL(h1sqlstr, Nothing, Nothing) = True Then
                        MsgBox(h1Arr.Count & "件" & h1Msg & "を削除しました", vbInformation, "伝票一括削除")
                    Else
                        errProc("frmDenDel-toolstripDel_Click", "データ削除に失敗しました")
                    End If
                End If
            Else
                MsgBox("削除対象データがありません", vbExclamation, "伝票一括削除")
            End If
        Catch ex As Exception
            errProc("frmDenDel-toolstripDel_Click", ex.ToString)
        End Try
    End Sub

    '　「閉じる」ボタン
    Private Sub tolstripEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolstripEnd.Click
        Try
            ' Close, not Dispose: it ends ShowDialog and gives the windows it disabled back.
            Me.Close()                                                   '終了
        Catch ex As Exception
            errProc("frmDenDel-toolstripEnd_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Joins year, month and day with sMark, then converts the result with cnvSeireki. Any
    ''' exception is rethrown, so the caller's Try block reports it.
    ''' </summary>
    Private Function startDate() As String
        Try
            startDate = cmbStartNen.Text & sMark
            startDate = startDate & cmbStartMonth.Text & sMark
            startDate = startDate & cmbStartDay.Text
            startDate = cnvSeireki(startDate)

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Built the same way as startDate, but from the end combos.
    ''' </summary>
    Private Function endDate() As String
        Try
            endDate = cmbEndNen.Text & sMark
            endDate = endDate & cmbEndMonth.Text & sMark
            endDate = endDate & cmbEndDay.Text
            endDate = cnvSeireki(endDate)
        Catch ex As Exception
            Throw
        End Try
    End Function
    '　FZ50アレイセット
    Private Function FZ50ArraySet(ByVal strKub As String, ByRef FZ50TypR As ArrayList) As Boolean
        Dim sqlstr As String = Nothing
        Dim avField As Long = 0
        Try
            ' Fills FZ50TypR through fetchMei with slips of the given type in the current range
            ' and returns fetchMei's result. Exceptions go back to tolstripDel_Click.
            sqlstr = "select * from FZ50 where FZ50010 = '5' and FZ50020 = '" & strKub & "'"
            sqlstr = sqlstr & " and FZ50040 between '" & startDate() & "'"
            sqlstr = sqlstr & " and '" & endDate() & "'"
            '上代伝票は抽出しない
            sqlstr = sqlstr & " and FZ50060 <> " & 99
            If FETCHCLS.fetchMei(sqlstr, FZ50TypR) = True Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
