''' <summary>
''' A small date-picker dialog that fills year, month and day combo boxes on load and keeps the day
''' list sized to the chosen month and year. Changing the year or month rebuilds the day list and
''' then selects today's day number where it exists. OK joins the three selections with sMark and
''' writes the result into the harTgDate control of frmInpDen's harGp group, then moves focus to
''' harTgNo. Both buttons dispose the form.
''' </summary>
Public Class frmTgDate

    Private Sub frmTgDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'ｺﾝﾄﾛｰﾙボックスサイズ固定してリサイズ禁止
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            '年月日コンボセット
            If setNen(cmbNen, Nothing, False, True) Then
                If setMdate(cmbMonth, Nothing, False) Then
                    If setDay(cmbDay, Nothing) = False Then
                        errProc("frmTgDate_Load", "伝票日付設定に失敗しました。")
                        Exit Sub
                    End If
                Else
                    errProc("frmTgDate_Load", "伝票日付設定に失敗しました。")
                End If
            Else
                errProc("frmTgDate_Load", "伝票日付設定に失敗しました。")
                Exit Sub
            End If
        Catch ex As System.Exception
            errProc("frmTgDate_Load", ex.ToString)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves both combos, because a year change alters February's length. For example,
    ''' month "02" gives 29 days when leapyear returns 29 and 28 otherwise. The listed months get 31
    ''' days, and all other months get 30.
    ''' </summary>
    Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedIndexChanged, cmbNen.SelectedIndexChanged
        Dim sday() As String = {}
        Dim i As Integer = 0
        Try
            sday = {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", _
                    "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", _
                    "26", "27", "28", "29", "30", "31"}
            With cmbDay
                .Items.Clear()
                'コンボボックス内容クリア()
                If cmbMonth.Text = "01" Or cmbMonth.Text = "03" Or cmbMonth.Text = "05" _
                    Or cmbMonth.Text = "07" Or cmbMonth.Text = "08" Or cmbMonth.Text = "10" Or cmbMonth.Text = "12" Then
                    For i = 0 To UBound(sday)
                        .Items.Add(sday(i))
                    Next
                ElseIf cmbMonth.Text = "02" Then
                    If leapyear(CInt(cmbNen.Text)) = 29 Then
                        For i = 0 To 28
                            .Items.Add(sday(i))
                        Next
                    Else
                        For i = 0 To 27
                            .Items.Add(sday(i))
                        Next
                    End If
                Else
                    For i = 0 To 29
                        .Items.Add(sday(i))
                    Next
                End If
            End With
            '日付位置セット関数
            If daySet() = False Then
                errProc("frmTgDate-cmbMonth_SelectedIndexChanged", "日付位置セットに失敗しました")
            End If
        Catch ex As System.Exception
            errProc("frmTgDate-cmbMonth_SelectedIndexChanged", ex.ToString)
        End Try
    End Sub

    '日付位置セットFUNCTION
    Private Function daySet() As Boolean
        Dim str() As String
        Dim i As Integer = 0
        Try
            daySet = True
            ' Takes the third field of today's date, split on sMark, as the day number.
            str = Split(CStr(System.DateTime.Today), sMark)
            ' Steps SelectedIndex through the list until the text matches. If today's day is
            ' missing, such as 31 in a 30-day month, the loop ends on the last item.
            For i = 0 To cmbDay.Items.Count - 1
                cmbDay.SelectedIndex = i
                If cmbDay.Text = str(2) Then
                    Exit For
                End If
            Next i
        Catch ex As System.Exception
            daySet = False
        End Try
    End Function

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            'インプット画面伝票日付セット実行
            With frmInpDen
                .harGp.Controls("harTgDate").Text = tgDate()
                .harGp.Controls("harTgNo").Focus()
            End With
            Me.Dispose()
        Catch ex As System.Exception
            errProc("frmTgDate-btnOk_Click", ex.ToString)
        End Try
    End Sub

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Try
            Me.Dispose()
        Catch ex As System.Exception
            errProc("frmTgDate-btnEnd_Click", ex.ToString)
        End Try
    End Sub

    Private Function tgDate() As String
        Try
            tgDate = vbNullString
            ' Produces year, month and day in that order, each separated by sMark.
            tgDate = cmbNen.Text & sMark
            tgDate = tgDate & cmbMonth.Text & sMark
            tgDate = tgDate & cmbDay.Text
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
