' Totals payment-history detail rows into per-supplier summary entries for a closing run.
' shimeHarDataSyu matches each entry of FT10ArrayList to the FZ50ArrayList rows that carry its
' code. It splits those rows into a carried-over balance (rows dated before the period start) and
' in-period totals, and collects tax-flagged rows separately before folding them into the tax and
' balance fields. The tax work goes through COMMONMDL helpers that share the ZeiArray buffer and
' an index range set up once per supplier. Progress shows on the ShelfNeo status strip while the
' loop runs.
Partial Public Class frmShiharai
    Inherits System.Windows.Forms.Form

    '支払履歴データ集計
    Private Function shimeHarDataSyu(ByRef ftoDate As fromToDate, ByRef FT10ArrayList As ArrayList, ByRef FZ50ArrayList As ArrayList) As Boolean
        ' Set by beforeTax on the supplier's first matched row; while it is False, the matched
        ' rows of that supplier add nothing to any total.
        Dim blnZeiKommDay As Boolean
        ' Reset for each supplier, so the beforeTax and index-range setup runs only once per
        ' supplier.
        Dim blnLineFlg As Boolean
        Try
            Dim tmpIndex As Long = 0
            Dim t10Index As Long = 0
            Dim FZIndex As Long = 0
            Dim tmpIndex2 As Long = 0
            Dim tmpIndex3 As Long = 0
            Dim kIndex1 As Long
            Dim kIndex2 As Long
            ' Running sums of tax-flagged rows for the current supplier: slot TMP_ZEI1 holds rows
            ' before the period start and slot TMP_ZEI2 holds in-period rows. Both are zeroed
            ' after each supplier.
            Dim tmpArray(1) As Long
            Const TMP_ZEI1 As Integer = 0
            Const TMP_ZEI2 As Integer = 1
            Dim ZeiArray As New ArrayList
            Dim ArrayCnt As Long
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Key lists run parallel to the inputs, so a position found by IndexOf in a50Array or
            ' t10Array is also the position in FZ50ArrayList or FT10ArrayList.
            Dim a50Array As New ArrayList
            Dim t10Array As New ArrayList
            For tmpIndex = 0 To FT10ArrayList.Count - 1

                t10Array.Add(FT10ArrayList(tmpIndex).kaiCode)

            Next
            For tmpIndex = 0 To FZ50ArrayList.Count - 1

                a50Array.Add(FZ50ArrayList(tmpIndex).FZ50070R)

            Next

            ' The bar is shown only when there is work, and its Maximum equals the count, so the
            ' Value set in the loop stays in range.
            If FT10ArrayList.Count <> 0 Then
                With ShelfNeo.ToolStripPrgBar
                    .Visible = True
                    .Maximum = FT10ArrayList.Count
                End With
            End If

            For tmpIndex = 0 To FT10ArrayList.Count - 1
                blnLineFlg = False
                'ﾏｽﾀｰの仕入先コードと伝票明細ﾌｧｲﾙの仕入先コードが一致しているか検索
                FZIndex = a50Array.IndexOf(FT10ArrayList(tmpIndex).kaiCode)
                ' The range FZIndex..kIndex2 expects one code's rows to sit together in
                ' FZ50ArrayList; for example, codes [A, A, B, B, B] and supplier B give rows 2 to
                ' 4.
                kIndex2 = a50Array.LastIndexOf(FT10ArrayList(tmpIndex).kaiCode)
                '該当する仕入先mastは何件かある可能性あり
                If FZIndex <> -1 And kIndex2 <> -1 Then
                    For kIndex1 = FZIndex To kIndex2
                        ' The summary entry to update is looked up again from the row's own code,
                        ' taking the first match in t10Array.
                        t10Index = t10Array.IndexOf(FZ50ArrayList(kIndex1).FZ50070R)
                        If t10Index <> -1 Then
                            If blnLineFlg = False Then
                                ' Order matters: beforeTax fills ZeiArray first, then the start
                                ' and end indexes are derived from it within the supplier's row
                                ' range, and selTax uses all three below.
                                blnZeiKommDay = COMMONMDL.beforeTax(cmbDay.Text, FZ50ArrayList(kIndex1).FZ50040R, ftoDate, ZeiArray, True)
                                tmpIndex2 = COMMONMDL.arrayStartIndex(FZ50ArrayList, ZeiArray, FZIndex)
                                tmpIndex3 = COMMONMDL.arrayEndIndex(FZ50ArrayList, ZeiArray, kIndex2)
                                blnLineFlg = True
                            End If
                            If blnZeiKommDay = True Then
                                ' Rows dated before the period start feed the carried balance
                                ' kaizZan.
                                If FZ50ArrayList(kIndex1).FZ50040R < ftoDate.startDay Then
                                    If COMMONMDL.isZei(FZ50ArrayList(kIndex1).FZ50120R) = False Then
                                        ' Only rows with FZ50170R "1" or "3" pass through selTax,
                                        ' and a failed selTax ends the whole aggregation with
                                        ' False; other rows go straight to the balance update.
                                        If FZ50ArrayList(kIndex1).FZ50170R = "1" Or FZ50ArrayList(kIndex1).FZ50170R = "3" Then
                                            If FZIndex <> -1 And kIndex2 <> -1 Then
                                                If COMMONMDL.selTax(FT10ArrayList(t10Index).kaiZeiKub, _
                                                                  FZ50ArrayList(kIndex1).FZ50040R, _
                                                                  FZ50ArrayList(kIndex1).FZ50010R, _
                                                                  FZ50ArrayList(kIndex1).FZ50020R, _
                                                                  FZ50ArrayList(kIndex1).FZ50200R, _
                                                                  FZ50ArrayList(kIndex1).FZ50170R, _
                                                                  ZeiArray, False, tmpIndex2, tmpIndex3, False) = True Then
                                                    GoTo Line_MEC4_Kei_Next
                                                Else
                                                    Return False
                                                End If
                                            Else
                                                Return False
                                            End If
                                        End If
Line_MEC4_Kei_Next:
                                        ' Sign rules: type "3" with sub-type "1" adds, sub-types
                                        ' "2" and "3" subtract, and type "4" subtracts. For
                                        ' example, kaizZan 1000 and a "3"/"2" row of 300 give 700.
                                        Select Case FZ50ArrayList(kIndex1).FZ50010R
                                            Case "3"
                                                Select Case FZ50ArrayList(kIndex1).FZ50020R
                                                    Case "1"

                                                        FT10ArrayList(t10Index).kaizZan = FT10ArrayList(t10Index).kaizZan + FZ50ArrayList(kIndex1).FZ50200R
                                                    Case "2"

                                                        FT10ArrayList(t10Index).kaizZan = FT10ArrayList(t10Index).kaizZan - FZ50ArrayList(kIndex1).FZ50200R
                                                    Case "3"

                                                        FT10ArrayList(t10Index).kaizZan = FT10ArrayList(t10Index).kaizZan - FZ50ArrayList(kIndex1).FZ50200R

                                                End Select
                                            Case "4"
                                                FT10ArrayList(t10Index).kaizZan = FT10ArrayList(t10Index).kaizZan - FZ50ArrayList(kIndex1).FZ50200R

                                        End Select
                                    Else
                                        ' Tax-flagged rows are signed by cmpMark and held until
                                        ' the supplier's rows are done.
                                        tmpArray(TMP_ZEI1) = tmpArray(TMP_ZEI1) + (FZ50ArrayList(kIndex1).FZ50200R * COMMONMDL.cmpMark(FZ50ArrayList(kIndex1).FZ50010R, FZ50ArrayList(kIndex1).FZ50020R))
                                    End If
                                Else


                                    ' In-period rows follow, dated on or after the start day.
                                    If COMMONMDL.isZei(FZ50ArrayList(kIndex1).FZ50120R) = False Then
                                        If FZ50ArrayList(kIndex1).FZ50170R = "1" Or FZ50ArrayList(kIndex1).FZ50170R = "3" Then
                                            If COMMONMDL.selTax(FT10ArrayList(t10Index).kaiZeiKub, _
                                                              FZ50ArrayList(kIndex1).FZ50040R, _
                                                              FZ50ArrayList(kIndex1).FZ50010R, _
                                                              FZ50ArrayList(kIndex1).FZ50020R, _
                                                              FZ50ArrayList(kIndex1).FZ50200R, _
                                                              FZ50ArrayList(kIndex1).FZ50170R, _
                                                              ZeiArray, True, 0, 0, False) = False Then
                                                Return False
                                            Else
                                                ' Once selTax succeeds, the row's amount is added to
                                                ' kaiUriZei with the sign from cmpMark.
                                                FT10ArrayList(t10Index).kaiUriZei = FT10ArrayList(t10Index).kaiUriZei + (COMMONMDL.cmpMark(FZ50ArrayList(kIndex1).FZ50010R, FZ50ArrayList(kIndex1).FZ50020R) * FZ50ArrayList(kIndex1).FZ50200R)
                                            End If
                                        End If

                                        ' Same type codes as the carried branch, but they adjust
                                        ' kaiUri, and type "4" adds to kaiNyu instead of
                                        ' subtracting.
                                        Select Case FZ50ArrayList(kIndex1).FZ50010R
                                            Case "3"
                                                Select Case FZ50ArrayList(kIndex1).FZ50020R
                                                    Case "1"

                                                        FT10ArrayList(t10Index).kaiUri = FT10ArrayList(t10Index).kaiUri + FZ50ArrayList(kIndex1).FZ50200R
                                                    Case "2"

                                                        FT10ArrayList(t10Index).kaiUri = FT10ArrayList(t10Index).kaiUri - FZ50ArrayList(kIndex1).FZ50200R
                                                    Case "3"

                                                        FT10ArrayList(t10Index).kaiUri = FT10ArrayList(t10Index).kaiUri - FZ50ArrayList(kIndex1).FZ50200R

                                                End Select
                                            Case "4"
                                                FT10ArrayList(t10Index).kaiNyu = FT10ArrayList(t10Index).kaiNyu + FZ50ArrayList(kIndex1).FZ50200R

                                        End Select
                                    Else
                                        tmpArray(TMP_ZEI2) = tmpArray(TMP_ZEI2) + (FZ50ArrayList(kIndex1).FZ50200R * COMMONMDL.cmpMark(FZ50ArrayList(kIndex1).FZ50010R, FZ50ArrayList(kIndex1).FZ50020R))
                                    End If
                                    ' Every in-period matched row is counted, tax-flagged or not.
                                    FT10ArrayList(t10Index).kaiDataCnt = FT10ArrayList(t10Index).kaiDataCnt + 1
                                End If
                            End If
                        End If
                    Next
                End If
                ' Runs when the supplier had matching rows; t10Index holds the value left by the
                ' last matched row of the loop.
                If FZIndex <> -1 Or kIndex2 <> -1 Then
                    '請求売上のあるデータが存在する場合消費税
                    If COMMONMDL.blnZei(FT10ArrayList(t10Index).kaiZeikub) = True Then
                        FT10ArrayList(t10Index).kaizZan = FT10ArrayList(t10Index).kaizZan + tmpArray(TMP_ZEI1)
                        FT10ArrayList(t10Index).kaiZei = tmpArray(TMP_ZEI2)
                        tmpArray(TMP_ZEI1) = 0
                        tmpArray(TMP_ZEI2) = 0
                    Else
                        ' Otherwise tax comes from ZeiArray through seiZei. Entry 0 adds to kaiZei
                        ' and entries 1 onward add to kaizZan; with 3 entries, entry 0 goes to
                        ' kaiZei and entries 1 and 2 go to kaizZan.
                        If ZeiArray.Count >= 1 Then
                            FT10ArrayList(t10Index).kaiZei = FT10ArrayList(t10Index).kaiZei + COMMONMDL.seiZei(ZeiArray, 0, FT10ArrayList(t10Index).kaiZh)
                            If ZeiArray.Count > 1 Then
                                For ArrayCnt = 1 To ZeiArray.Count - 1
                                    FT10ArrayList(t10Index).kaizZan = FT10ArrayList(t10Index).kaizZan + COMMONMDL.seiZei(ZeiArray, ArrayCnt, FT10ArrayList(t10Index).kaiZh)
                                Next
                            End If
                        End If
                        tmpArray(TMP_ZEI1) = 0
                        tmpArray(TMP_ZEI2) = 0
                    End If

                End If
                ' The display updates every 10 suppliers and on the last one; with 25 suppliers it
                ' updates at 10, 20 and 25. DoEvents lets the form repaint during the long loop.
                If (tmpIndex + 1) Mod 10 = 0 Or tmpIndex + 1 = FT10ArrayList.Count Then
                    ShelfNeo.ToolStripStatusLabelCnt.Text = CStr(tmpIndex + 1) + "件処理中です…"
                    ShelfNeo.ToolStripPrgBar.Value = tmpIndex + 1

                    Application.DoEvents() 'コマンド「ボタン」の再描画を行う
                End If

            Next
            ' The progress bar, label and cursor are restored only on the path that returns True.
            ShelfNeo.ToolStripPrgBar.Visible = False
            ShelfNeo.ToolStripStatusLabelCnt.Text = Nothing
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return True
        Catch ex As Exception
            ' Throw with no argument passes the exception to the caller and keeps its stack trace.
            Throw
        Finally
            ' FZ50ArrayList is ByRef, so the caller's variable is replaced with an empty list both
            ' after success and after an exception.
            FZ50ArrayList = New ArrayList
        End Try
    End Function

End Class
