' Fills three ListViews on the payment form (shimeView, harView and har_header) from ArrayLists
' whose elements are read late-bound, which is why Option Strict is off. Each routine clears its
' view, adds one row per record with amounts formatted as "#,##0", and computes a running balance
' as kaizZan - kaiNyu + kaiUri + kaiZei. It then sets the view's width by row count. An empty list
' leaves the view's earlier rows untouched, and each routine still returns True. Errors are
' rethrown, and the wait cursor is reset in Finally either way.
Option Strict Off
Option Explicit On
Partial Public Class frmShiharai
    Inherits System.Windows.Forms.Form

#Region "Static変数宣言"
#End Region

    ''' <summary>
    ''' Fills shimeView with code, name, previous balance, receipts, carried-over balance, sales,
    ''' tax, new balance, kaiYaku and a tax-category letter, in that column order.
    ''' </summary>
    Private Function shimeDispFunc(ByRef FT10ArrayList As System.Collections.ArrayList) As Boolean
        Dim i As Integer = 0
        Dim intGokeiZan As Long = 0
        Dim itm As ListViewItem
        Try
            Cursor.Current = Cursors.WaitCursor
            If FT10ArrayList.Count <> 0 Then
                With shimeView
                    .Items.Clear()
                    For i = 0 To FT10ArrayList.Count - 1
                        itm = New ListViewItem
                        itm.Text = FT10ArrayList(i).kaiCode
                        itm.SubItems.Add(FT10ArrayList(i).kaiName)
                        itm.SubItems.Add(Format$(FT10ArrayList(i).kaizZan, "#,##0"))
                        itm.SubItems.Add(Format$(FT10ArrayList(i).kaiNyu, "#,##0"))
                        ' Carried-over balance is the previous balance minus receipts, so it can
                        ' go negative when receipts exceed it.
                        itm.SubItems.Add(Format$(FT10ArrayList(i).kaizZan - FT10ArrayList(i).kaiNyu, "#,##0"))
                        itm.SubItems.Add(Format$(FT10ArrayList(i).kaiUri, "#,##0"))
                        itm.SubItems.Add(Format$(FT10ArrayList(i).kaiZei, "#,##0"))
                        ' Long keeps large sums from overflowing. Example: kaizZan 10,000, kaiNyu
                        ' 4,000, kaiUri 3,000, kaiZei 300 gives 9,300.
                        intGokeiZan = FT10ArrayList(i).kaizZan - FT10ArrayList(i).kaiNyu + FT10ArrayList(i).kaiUri + FT10ArrayList(i).kaiZei
                        itm.SubItems.Add(Format$(intGokeiZan, "#,##0"))
                        ' A missing kaiYaku gets a single space, so every row keeps the same
                        ' number of subitems.
                        If Not FT10ArrayList(i).kaiYaku = Nothing Then
                            itm.SubItems.Add(FT10ArrayList(i).kaiYaku)
                        Else
                            itm.SubItems.Add(" ")
                        End If
                        ' Only the first character of the name returned by COMMONMDL.zeiName is
                        ' shown.
                        itm.SubItems.Add(Strings.Left(COMMONMDL.zeiName(FT10ArrayList(i).kaiZeiKub, False), 1))
                        ' Only the final record is highlighted, so the row that is added last
                        ' stands out.
                        If i = FT10ArrayList.Count - 1 Then
                            itm.BackColor = Color.AliceBlue
                        End If
                        .Items.Add(itm)
                    Next i
                End With
                ' More than 20 records widens the view to 749; otherwise it is 735.
                If FT10ArrayList.Count > 20 Then
                    shimeView.Width = 749
                Else
                    shimeView.Width = 735
                End If
            End If
            Return True
        Catch ex As System.Exception
            ' Throw rethrows the exception so the caller handles it; Finally below still resets
            ' the cursor.
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Fills harView with two kinds of rows. Records with a kaiCode become detail rows, and records
    ''' with only a kaiName become summary rows. A record with neither adds no row at all.
    ''' </summary>
    Private Function harDispFunc(ByRef FS10ArrayList As System.Collections.ArrayList) As Boolean
        Dim i As Integer = 0
        Dim intGokeiZan As Long = 0
        Dim itm As ListViewItem
        Try
            Cursor.Current = Cursors.WaitCursor
            If FS10ArrayList.Count <> 0 Then
                With harView
                    .Items.Clear()
                    For i = 0 To FS10ArrayList.Count - 1
                        itm = New ListViewItem
                        If FS10ArrayList(i).kaiCode <> Nothing Then
                            itm.Text = FS10ArrayList(i).kaiCode
                            itm.SubItems.Add(FS10ArrayList(i).kaiName)
                            ' The kaiYaku value is turned into display text by COMMONMDL.strYaku.
                            itm.SubItems.Add(COMMONMDL.strYaku(FS10ArrayList(i).kaiYaku))
                            itm.SubItems.Add(Format$(FS10ArrayList(i).kaizZan - FS10ArrayList(i).kaiNyu, "#,##0"))
                            itm.SubItems.Add(Format$(FS10ArrayList(i).kaiUri, "#,##0"))
                            itm.SubItems.Add(Format$(FS10ArrayList(i).kaiZei, "#,##0"))
                            itm.SubItems.Add(Format$(FS10ArrayList(i).kaiUri + FS10ArrayList(i).kaiZei, "#,##0"))
                            ' This column is built from the year and month chosen in cmbNen and
                            ' cmbMonth plus the record's kaiYaku. Those combos must be set before
                            ' this routine is called.
                            itm.SubItems.Add(COMMONMDL.dateNyu(cmbNen.Text, cmbMonth.Text, FS10ArrayList(i).kaiYaku))
                            intGokeiZan = FS10ArrayList(i).kaizZan - FS10ArrayList(i).kaiNyu + FS10ArrayList(i).kaiUri + FS10ArrayList(i).kaiZei
                            itm.SubItems.Add(Format$(intGokeiZan, "#,##0"))
                            .Items.Add(itm)
                        ElseIf FS10ArrayList(i).kaiName <> Nothing Then
                            itm.Text = ""
                            itm.SubItems.Add(FS10ArrayList(i).kaiName)
                            itm.SubItems.Add("")
                            itm.SubItems.Add(Format$(FS10ArrayList(i).kaizZan - FS10ArrayList(i).kaiNyu, "#,##0"))
                            itm.SubItems.Add(Format$(FS10ArrayList(i).kaiUri, "#,##0"))
                            itm.SubItems.Add(Format$(FS10ArrayList(i).kaiZei, "#,##0"))
                            itm.SubItems.Add(Format$(FS10ArrayList(i).kaiUri + FS10ArrayList(i).kaiZei, "#,##0"))
                            itm.SubItems.Add("")
                            intGokeiZan = FS10ArrayList(i).kaizZan - FS10ArrayList(i).kaiNyu + FS10ArrayList(i).kaiUri + FS10ArrayList(i).kaiZei
                            itm.SubItems.Add(Format$(intGokeiZan, "#,##0"))
                            ' Here the rule is the reverse of shimeDispFunc: every summary row
                            ' except the last record is highlighted.
                            If Not i = FS10ArrayList.Count - 1 Then
                                itm.BackColor = Color.AliceBlue
                            End If
                            .Items.Add(itm)
                        End If
                    Next i
                End With
                ' The threshold counts every record in the list, including skipped ones, so the
                ' width may not match the rows actually shown.
                If FS10ArrayList.Count > 20 Then
                    harView.Width = 749
                Else
                    harView.Width = 735
                End If
            End If
            Return True
        Catch ex As System.Exception
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Fills har_header with the same columns and balance rule as shimeDispFunc. Each item is added
    ''' with image index 0 and then reached through Items(i). That only works because the list was
    ''' cleared first, so each index matches its record.
    ''' </summary>
    Private Function harDaiDispFunc(ByRef FT10ArrayList As System.Collections.ArrayList) As Boolean
        Dim i As Integer = 0
        Dim intGokeiZan As Long = 0
        Try
            Cursor.Current = Cursors.WaitCursor
            If FT10ArrayList.Count <> 0 Then
                With har_header
                    .Items.Clear()
                    For i = 0 To FT10ArrayList.Count - 1
                        .Items.Add(FT10ArrayList(i).kaiCode, 0)
                        .Items(i).SubItems.Add(FT10ArrayList(i).kaiName)
                        .Items(i).SubItems.Add(Format$(FT10ArrayList(i).kaizZan, "#,##0"))
                        .Items(i).SubItems.Add(Format$(FT10ArrayList(i).kaiNyu, "#,##0"))
                        .Items(i).SubItems.Add(Format$(FT10ArrayList(i).kaizZan - FT10ArrayList(i).kaiNyu, "#,##0"))
                        .Items(i).SubItems.Add(Format$(FT10ArrayList(i).kaiUri, "#,##0"))
                        .Items(i).SubItems.Add(Format$(FT10ArrayList(i).kaiZei, "#,##0"))
                        intGokeiZan = FT10ArrayList(i).kaizZan - FT10ArrayList(i).kaiNyu + FT10ArrayList(i).kaiUri + FT10ArrayList(i).kaiZei
                        .Items(i).SubItems.Add(Format$(intGokeiZan, "#,##0"))
                        If Not FT10ArrayList(i).kaiYaku = Nothing Then
                            .Items(i).SubItems.Add(FT10ArrayList(i).kaiYaku)
                        Else
                            .Items(i).SubItems.Add(" ")
                        End If
                        .Items(i).SubItems.Add(Strings.Left(COMMONMDL.zeiName(FT10ArrayList(i).kaiZeiKub, False), 1))
                    Next i
                    ' The two check boxes are enabled only when at least one record was loaded,
                    ' because an empty list skips this block.
                    chkAll.Enabled = True
                    chkDenZei.Enabled = True
                End With

                ' This view widens at 5 or more records, unlike the 20-record threshold used by
                ' the other two routines.
                If FT10ArrayList.Count >= 5 Then
                    har_header.Width = 749
                Else
                    har_header.Width = 735
                End If
            End If
            Return True
        Catch ex As System.Exception
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function
End Class
