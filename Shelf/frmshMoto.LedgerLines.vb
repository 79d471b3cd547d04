' Fills the shi_meisai list with ledger detail rows for the row selected in shi_header, keeping a
' running balance in the last column. The method first calls shMeiSet(True, -1). Only when that
' returns True does it read the opening balance from the FT10ArrayList entry at the selected row's
' index, and then the lines in FZ50ArrayList. Each line's type decides which columns it fills and
' whether its amount is added to or subtracted from the balance. The form's lists and both list
' views are shared state that this code reads and rewrites.
Imports System.Windows.Forms.ListView

Partial Public Class frmshMoto
    Inherits System.Windows.Forms.Form

    'shi_headerより

    '---------------------------------------------------------------------------------------
    '   Meisai表示
    '---------------------------------------------------------------------------------------
    Private Function motoMeisaiDispFunc() As Boolean
        Dim i As Integer = 0
        ' kazei is the running balance: it starts at the selected header's kaizZan, and each shown
        ' row changes it by its amount.
        Dim kazei As Long = 0
        Dim j As Integer = 0
        ' icnt paces UI yielding, and j picks the list width; both count only rows actually added.
        Dim icnt As Long = 0

        ' Every path that does not throw returns True, and exceptions are rethrown with their
        ' stack intact, so callers never get False.
        Try
            If shMeiSet(True, -1) Then
                ' The header row's Index is used directly as the FT10ArrayList index, so both must
                ' be in the same order, and a header row must be selected.
                Dim Li As ListViewItem = shi_header.SelectedItems.Item(0)
                kazei = FT10ArrayList.Item(Li.Index).kaizZan

                With shi_meisai
                    .Items.Clear()

                    ' The carry-forward row has eleven cells, with its label in column 3 and the
                    ' opening balance in column 10, the column every later row uses for its
                    ' balance.
                    Li = New ListViewItem
                    Li.Text = ""
                    Li.SubItems.Add("")
                    Li.SubItems.Add("")
                    Li.SubItems.Add("【前月繰越】")
                    Li.SubItems.Add("")
                    Li.SubItems.Add("")
                    Li.SubItems.Add("")
                    Li.SubItems.Add("")
                    Li.SubItems.Add("")
                    Li.SubItems.Add("")
                    Li.SubItems.Add(Format(kazei, "#,##0"))

                    .Items.Add(Li)
                    For i = 0 To FZ50ArrayList.Count - 1
                        ' Rows for which isZei(FZ50120R) is True are skipped entirely and change
                        ' neither the balance nor the counters.
                        If isZei(FZ50ArrayList.Item(i).FZ50120R) = False Then
                            Li = New ListViewItem

                            ' Rows with FZ50060R = 98 take the tinted branch below; among the
                            ' others, only FZ50060R = 1 fills the first two columns.
                            If FZ50ArrayList.Item(i).FZ50060R <> 98 Then
                                If FZ50ArrayList.Item(i).FZ50060R = 1 Then
                                    Li.Text = FZ50ArrayList.Item(i).FZ50030R
                                    Li.SubItems.Add(FZ50ArrayList.Item(i).FZ50050R)
                                Else
                                    Li.Text = ""
                                    Li.SubItems.Add("")
                                End If

                                If FZ50ArrayList.Item(i).FZ50010R = "3" Then
                                    Li.SubItems.Add(kName(FZ50ArrayList.Item(i).FZ50010R, FZ50ArrayList.Item(i).FZ50020R))
                                Else
                                    Li.SubItems.Add(hName(FZ50ArrayList.Item(i).FZ50020R))
                                End If

                                ' FZ50010R = "3" rows show FZ50200R times cmpMark in column 7 and
                                ' add it; for example, a balance of 10,000 with 3,000 and cmpMark
                                ' -1 gives 7,000.
                                If FZ50ArrayList.Item(i).FZ50010R = "3" Then
                                    Li.SubItems.Add(FZ50ArrayList.Item(i).FZ50140R)
                                    Li.SubItems.Add(Format(FZ50ArrayList.Item(i).FZ50180R * cmpMark(FZ50ArrayList.Item(i).FZ50010R, FZ50ArrayList.Item(i).FZ50020R), editSu(0)))
                                    Li.SubItems.Add(FZ50ArrayList.Item(i).FZ50160R)
                                    Li.SubItems.Add(Format(FZ50ArrayList.Item(i).FZ50190R, "#####0.00"))
                                    Li.SubItems.Add(Format(FZ50ArrayList.Item(i).FZ50200R * cmpMark(FZ50ArrayList.Item(i).FZ50010R, FZ50ArrayList.Item(i).FZ50020R), "#,##0"))
                                    Li.SubItems.Add(Strings.Left(SyzeiName(FZ50ArrayList.Item(i).FZ50170R), 1))
                                    Li.SubItems.Add("")
                                    kazei = kazei + (FZ50ArrayList.Item(i).FZ50200R * cmpMark(FZ50ArrayList.Item(i).FZ50010R, FZ50ArrayList.Item(i).FZ50020R))
                                Else
                                    ' Other rows show FZ50200R in column 9 and subtract it, so a
                                    ' balance of 7,000 with 2,000 here gives 5,000.
                                    Li.SubItems.Add(FZ50ArrayList.Item(i).FZ50230R)
                                    Li.SubItems.Add("")
                                    Li.SubItems.Add("")

                                    If FZ50ArrayList.Item(i).FZ50020R = "5" Then
                                        ' A single space in FZ50120R or FZ50240R is shown as an
                                        ' empty cell.
                                        If FZ50ArrayList.Item(i).FZ50120R <> " " Then
                                            Li.SubItems.Add(FZ50ArrayList.Item(i).FZ50120R)
                                        Else
                                            Li.SubItems.Add("")
                                        End If
                                        If FZ50ArrayList.Item(i).FZ50240R <> " " Then
                                            Li.SubItems.Add(FZ50ArrayList.Item(i).FZ50240R)
                                        Else
                                            Li.SubItems.Add("")
                                        End If
                                    Else
                                        Li.SubItems.Add("")
                                        Li.SubItems.Add("")
                                    End If

                                    Li.SubItems.Add("")
                                    Li.SubItems.Add(Format(FZ50ArrayList.Item(i).FZ50200R, "#,##0"))

                                    ' Without this, the row style would override the blue
                                    ' ForeColor set on cell 9.
                                    Li.UseItemStyleForSubItems = False
                                    Li.SubItems(9).ForeColor = Color.Blue
                                    kazei = kazei - (FZ50ArrayList.Item(i).FZ50200R)
                                End If
                            Else
                                ' FZ50060R = 98 rows put FZ50140R in column 3 and the amount in
                                ' column 7, add the amount, and get an AliceBlue background.
                                Li.Text = ""
                                Li.SubItems.Add("")
                                Li.SubItems.Add("")
                                Li.SubItems.Add(FZ50ArrayList.Item(i).FZ50140R)
                                Li.SubItems.Add("")
                                Li.SubItems.Add("")
                                Li.SubItems.Add("")
                                Li.SubItems.Add(Format(FZ50ArrayList.Item(i).FZ50200R, "#,##0"))
                                Li.SubItems.Add("")
                                Li.SubItems.Add("")
                                kazei = kazei + (FZ50ArrayList.Item(i).FZ50200R)
                                Li.BackColor = Color.AliceBlue
                            End If

                            ' Each row ends with the balance after its own amount, so the last row
                            ' shows the closing figure.
                            Li.SubItems.Add(Format(kazei, "#,##0"))
                            .Items.Add(Li)
                            j = j + 1
                            icnt += 1
                            ' From the 300th added row on, every 300th row lets the form process
                            ' pending messages and restores the wait cursor.
                            If icnt >= 300 Then
                                If icnt Mod 300 = 0 Then
                                    Application.DoEvents()
                                    Cursor.Current = Cursors.WaitCursor
                                End If
                            End If
                        End If
                    Next
                    ' Only j decides the width: 14 or more detail rows, not counting the
                    ' carry-forward row, give 759, and fewer give 745.
                    If j >= 14 Then
                        shi_meisai.Width = 759
                    Else
                        shi_meisai.Width = 745
                    End If

                End With
            Else                                            '----- V1.17 ↓ 
                ' When shMeiSet fails, the previous details are removed and the list is left
                ' empty.
                shi_meisai.Items.Clear()
            End If                                          '----- V1.17 ↑ 

            motoMeisaiDispFunc = True
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
