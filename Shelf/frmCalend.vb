Option Strict Off
Option Explicit On

Public Class frmCalend

    Private Sub frmCalned_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Dim newDate As String
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle

            Me.chkDateOn.Checked = True

            ' The entry screen's year (as 西暦), month and day combo texts are joined with COMMONMDL.sMark
            ' and parsed. If parsing fails, the catch reports it and the calendar keeps the date
            ' it already had.
            newDate = frmInpDen.cmbNen.Text & COMMONMDL.sMark & frmInpDen.cmbMonth.Text _
                      & COMMONMDL.sMark & frmInpDen.cmbDay.Text
            Me.MonthCalend.SetDate(DateTime.Parse(COMMONMDL.cnvSeireki(newDate)))

        Catch ex As Exception
            COMMONMDL.errProc("frmCalend-Load", ex.ToString)
        End Try
    End Sub

    Private Sub MonthCalend_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalend.DateSelected
        Try
            ' Dates are copied back only while the box is ticked. The year goes through
            ' COMMONMDL.cnvReki before setNen. Each setter must succeed before the next runs, and
            ' the form closes only after all three succeed.
            If Me.chkDateOn.Checked = True Then
                If COMMONMDL.setNen(frmInpDen.cmbNen, COMMONMDL.cnvReki(CType(e.Start, String)), False, False) Then
                    If COMMONMDL.setMdate(frmInpDen.cmbMonth, CType(e.Start, String), False) Then
                        If COMMONMDL.setDay(frmInpDen.cmbDay, CType(e.Start, String)) Then
                            ' Close, not Dispose: it ends ShowDialog and gives the windows it
                            ' disabled back.
                            Me.Close()
                        Else
                            COMMONMDL.errProc("frmCalend-MonthCalend_DateSelected", "伝票日付設定に失敗しました。")
                        End If
                    Else
                        COMMONMDL.errProc("frmCalend-MonthCalend_DateSelected", "伝票日付設定に失敗しました。")
                    End If
                Else
                    COMMONMDL.errProc("frmCalend-MonthCalend_DateSelected", "伝票日付設定に失敗しました。")
                End If
            End If
        Catch ex As Exception
            COMMONMDL.errProc("frmCalend-MonthCalend_DateSelected", ex.ToString)
        End Try

    End Sub
End Class
