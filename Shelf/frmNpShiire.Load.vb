' Prepares the form on load and keeps the day lists of its two dates in step with their month.
' Load fixes the border, sets up the tool strip and runs viewInt. It then fills the from-date and
' to-date year, month and day combos in that order, stopping at the first step that returns False
' and reporting it through errProc. Each month handler calls cmbDaySet with its own date's three
' combos, and any failure is logged rather than rethrown.
Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form

    Private Sub frmNpShiire_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            toolStripMenuSet(ToolStrip)

            ' Each setup call returns True on success, so a later combo is filled only if every
            ' earlier step succeeded.
            If viewInt() = True Then

                If setNen(cmbNen, Nothing, False, False) = True Then

                    If setMdate(cmbMonth, Nothing, False) = True Then

                        If setDay(cmbDay, Nothing) = True Then

                            If setNen(cmbToNen, Nothing, False, False) = True Then

                                If setMdate(cmbToMonth, Nothing, False) = True Then

                                    If setDay(cmbtoDay, Nothing) = True Then

                                        ' The to-date combos are filled but disabled, so only the
                                        ' from-date can be picked at first.
                                        cmbToNen.Enabled = False

                                        cmbToMonth.Enabled = False

                                        cmbtoDay.Enabled = False

                                        ' Print and Excel export start disabled.
                                        toolStripDropDownPrint.Enabled = False

                                        toolStripItemExcel.Enabled = False

                                    Else

                                        errProc("frmNpShiire-Load", "処理日付設定に失敗しました。")

                                    End If

                                Else

                                    errProc("frmNpShiire-Load", "処理日付設定に失敗しました。")

                                End If

                            Else

                                errProc("frmNpShiire-Load", "処理日付設定に失敗しました。")

                            End If

                        Else

                            errProc("frmNpShiire-Load", "処理日付設定に失敗しました。")

                        End If

                    Else

                        errProc("frmNpShiire-Load", "処理日付設定に失敗しました。")

                    End If

                Else

                    errProc("frmNpShiire-Load", "処理日付設定に失敗しました。")

                End If

            Else

                errProc("frmNpShiire-Load", "リストビュー設定に失敗しました。")

            End If


        Catch ex As Exception

            ' The exception's full text goes to errProc, and Load still finishes, so the form
            ' opens.
            errProc("frmNpShiire-Load", ex.ToString)

        End Try

    End Sub

    Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedIndexChanged

        Try

            If cmbDaySet(cmbNen, cmbMonth, cmbDay) = False Then

                errProc("frmNpShiire-cmbMonth_SelectedIndexChanged", "処理日付設定に失敗しました。")

            End If

        Catch ex As Exception

            errProc("frmNpShiire-cmbMonth_SelectedIndexChanged", ex.ToString)

        End Try

    End Sub

    Private Sub cmbToMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbToMonth.SelectedIndexChanged

        Try

            ' This passes cmbToNen rather than cmbNen, so the to-date day list is built from the
            ' to-date year and month.
            If cmbDaySet(cmbToNen, cmbToMonth, cmbtoDay) = False Then

                errProc("frmNpShiire-cmbToMonth_SelectedIndexChanged", "処理日付設定に失敗しました。")

            End If


        Catch ex As Exception
            errProc("frmNpShiire-cmTobMonth_SelectedIndexChanged", ex.ToString)
        End Try

    End Sub

End Class
