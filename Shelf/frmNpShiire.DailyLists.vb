' Builds and shows two per-code amount tables on the form. Each row carries a code, a name and two
' amounts (viewdKin, viewmKin), and one table also carries a second pair (viewdAra, viewmAra).
' NpSyShiSyu loads the code/name rows from FS30, has npSyShiSum fill in the amounts, then has
' viewSyShiEdit trim and total them. NpShiSum accumulates FZ50 detail rows into such a list, and
' viewShiEdit trims and totals it. Every step shares one ArrayList passed ByRef and rebuilt in
' place, and each edit step appends a total row last, which the display methods rely on to color
' it. Option Strict Off lets the untyped ArrayList items be read by member name through late
' binding.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form

#Region "支払控除表示モジュール"
    ''' <summary>
    ''' Drops every row whose viewmKin is zero, sums the four amounts of the kept rows, and rebuilds
    ''' npView as the kept rows followed by a total row. A row with viewmKin 0 is dropped even when
    ''' viewdKin is not zero, and its amounts stay out of the total. Example: rows A (d 100, m 500),
    ''' B (d 0, m 0) and C (d 50, m 300) become A, C and a total of (d 150, m 800). An empty list is
    ''' left as is, with no total row.
    ''' </summary>
    Private Function viewShiEdit(ByRef npView As ArrayList) As Boolean
        Dim wcnt As Integer = 0
        Dim wsgKin As Long = 0
        Dim wsgAra As Long = 0
        Dim wnpKin As Long = 0
        Dim wnpAra As Long = 0
        Dim wView As New ArrayList
        Try
            If npView.Count <> 0 Then
                'NP払先はクリア消し前の空白行をカット
                For wcnt = 0 To npView.Count - 1
                    If npView(wcnt).viewmKin <> 0 Then
                        Dim viewWK As New FETCHCLS.NpView
                        viewWK.viewCode = npView(wcnt).viewCode
                        viewWK.viewName = npView(wcnt).viewName
                        viewWK.viewdKin = npView(wcnt).viewdKin
                        viewWK.viewdAra = npView(wcnt).viewdAra
                        viewWK.viewmKin = npView(wcnt).viewmKin
                        viewWK.viewmAra = npView(wcnt).viewmAra

                        wsgKin += npView(wcnt).viewdKin
                        wsgAra += npView(wcnt).viewdAra
                        wnpKin += npView(wcnt).viewmKin
                        wnpAra += npView(wcnt).viewmAra

                        wView.Add(viewWK)
                    End If
                Next
                ' Cleared only after the kept rows are copied into wView, because the caller holds
                ' npView by reference and expects the trimmed list in the same object.
                npView.Clear()
                For wcnt = 0 To wView.Count - 1
                    Dim viewWK As New FETCHCLS.NpView

                    viewWK.viewCode = wView(wcnt).viewCode
                    viewWK.viewName = wView(wcnt).viewName
                    viewWK.viewdKin = wView(wcnt).viewdKin
                    viewWK.viewdAra = wView(wcnt).viewdAra
                    viewWK.viewmKin = wView(wcnt).viewmKin
                    viewWK.viewmAra = wView(wcnt).viewmAra

                    npView.Add(viewWK)
                Next

                '合計表示
                Dim viewWKsg As New FETCHCLS.NpView
                ' The total row has no code; the display methods find it by its position as the
                ' last item, not by this value.
                viewWKsg.viewCode = Nothing
                viewWKsg.viewName = "◆◇　合計　◇◆"
                viewWKsg.viewdKin = wsgKin
                viewWKsg.viewdAra = wsgAra
                viewWKsg.viewmKin = wnpKin
                viewWKsg.viewmAra = wnpAra
                npView.Add(viewWKsg)
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#Region "支払編集モジュール"
    ''' <summary>
    ''' Returns True only when the codes load, the sums succeed, at least one row exists and editing
    ''' succeeds. When npSyShiSum fails, Exit Try skips to the end and the function returns its
    ''' default False. When viewSyShiEdit reports failure, errProc is called and False is again
    ''' returned by default.
    ''' </summary>
    Private Function NpSyShiSyu(ByRef npView As ArrayList) As Boolean
        Dim wKariStr As String = Nothing
        Dim wcnt As Long = 0

        Try
            ' Clearing first means that a failed load does not leave the previous table in npView.
            npView.Clear()
            wKariStr = "select FS30010 as Code,FS30030 as Name from FS30 order by FS30010" 'SQL文の取得

            ' The code/name rows placed in npView here are what the sum step and viewSyShiEdit
            ' then work on.
            If FETCHCLS.fetchNpSet(wKariStr, npView) Then
                If npSyShiSum(npView) = False Then Exit Try

                If npView.Count <> 0 Then
                    If viewSyShiEdit(npView) = True Then
                        Return True
                    Else
                        errProc("frmNpShiire-NpSyShiSyu", "データ編集に失敗しました。")
                    End If
                Else
                    Return False
                End If
            Else
                Return False 'データなし
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Reads FZ50 details with FZ50010 '3' dated from dtSet.startDay up to the selected date,
    ''' excluding FZ50060 99 and FZ50120 'zeicode'. Each detail is added to or subtracted from the
    ''' npView row with the same code, and details whose code has no row are skipped. Returns
    ''' checkFlg, so it is False both when the fetch fails and when fromToSet fails, and npView is
    ''' untouched in either case.
    ''' </summary>
    Private Function NpShiSum(ByRef npView As ArrayList) As Boolean
        Dim SQLstr As String = Nothing
        Dim meisaiView As New ArrayList
        Dim dateStr As String = Nothing
        Dim dtSet As New fromToDate
        Dim dateView As New ArrayList
        Dim checkFlg As Boolean
        Dim rowCount As Long = 0
        Dim sRow As Long
        Dim rRow As Long = 0

        Try
            ' dateStr is both the upper bound of the query and the value compared with each
            ' detail's FZ50040R, so the daily amounts only change when the two strings match
            ' exactly.
            dateStr = selDate()
            If fromToSet(dateStr, dtSet) Then
                SQLstr = "select * from FZ50"
                SQLstr &= " where FZ50010 = '3'"
                SQLstr &= " and FZ50040 between" & " '" & dtSet.startDay & "'"
                SQLstr &= " and" & " '" & dateStr & "'"
                SQLstr &= " and FZ50060 <> " & 99
                SQLstr &= " and FZ50120 <> 'zeicode'"
                checkFlg = FETCHCLS.fetchMei(SQLstr, meisaiView)

                If checkFlg Then
                    ' dateView holds npView's codes in the same order, so an index found in it
                    ' addresses the matching npView row.
                    For sRow = 0 To npView.Count - 1
                        dateView.Add(npView(sRow).viewCode)
                    Next

                    For rRow = 0 To meisaiView.Count - 1
                        ' IndexOf returns the first matching code, so if a code appears twice in
                        ' npView, only its first row receives amounts; -1 means there is no row.
                        rowCount = dateView.IndexOf(meisaiView(rRow).FZ50070R) 'NP払先の行番号の取得
                        If rowCount <> -1 Then
                            ' Type '1' adds the detail's FZ50200R and FZ50220R, and any other type
                            ' subtracts them. The d pair changes only for details dated exactly
                            ' dateStr, while the m pair takes every detail in the range. Example:
                            ' with dateStr D, a type '1' detail of 1000 dated D adds 1000 to both
                            ' viewdKin and viewmKin. A type '2' detail of 300 with an earlier date
                            ' subtracts 300 from viewmKin only.
                            Select Case meisaiView(rRow).FZ50020R
                                Case "1"
                                    If dateStr = meisaiView(rRow).FZ50040R Then
                                        npView(rowCount).viewdKin = npView(rowCount).viewdKin + meisaiView(rRow).FZ50200R
                                        npView(rowCount).viewdAra = npView(rowCount).viewdAra + meisaiView(rRow).FZ50220R
                                    End If
                                    npView(rowCount).viewmKin = npView(rowCount).viewmKin + meisaiView(rRow).FZ50200R
                                    npView(rowCount).viewmAra = npView(rowCount).viewmAra + meisaiView(rRow).FZ50220R
                                Case Else
                                    If dateStr = meisaiView(rRow).FZ50040R Then
                                        npView(rowCount).viewdKin = npView(rowCount).viewdKin - meisaiView(rRow).FZ50200R
                                        npView(rowCount).viewdAra = npView(rowCount).viewdAra - meisaiView(rRow).FZ50220R
                                    End If
                                    npView(rowCount).viewmKin = npView(rowCount).viewmKin - meisaiView(rRow).FZ50200R
                                    npView(rowCount).viewmAra = npView(rowCount).viewmAra - meisaiView(rRow).FZ50220R
                            End Select
                        End If
                    Next
                End If
            End If

            Return checkFlg
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Trims and totals the same way as viewShiEdit, but carries over only the code, name, viewdKin
    ''' and viewmKin, so the rebuilt rows and the total row leave the Ara fields unset. Rows with
    ''' viewmKin 0 are dropped and left out of both totals.
    ''' </summary>
    Private Function viewSyShiEdit(ByRef npView As ArrayList) As Boolean
        Dim wcnt As Integer = 0
        Dim wmKin As Long = 0
        Dim wiKin As Long = 0
        Dim wView As New ArrayList
        Try
            If npView.Count <> 0 Then
                'NP払先はクリア消し前の空白行をカット
                For wcnt = 0 To npView.Count - 1
                    If npView(wcnt).viewmKin <> 0 Then
                        Dim viewWK As New FETCHCLS.NpView
                        viewWK.viewCode = npView(wcnt).viewCode
                        viewWK.viewName = npView(wcnt).viewName
                        viewWK.viewdKin = npView(wcnt).viewdKin
                        viewWK.viewmKin = npView(wcnt).viewmKin

                        wmKin += npView(wcnt).viewdKin
                        wiKin += npView(wcnt).viewmKin

                        wView.Add(viewWK)
                    End If
                Next
                ' Cleared after the copy, so that the trimmed rows land in the caller's list
                ' object.
                npView.Clear()
                For wcnt = 0 To wView.Count - 1
                    Dim viewWK As New FETCHCLS.NpView

                    viewWK.viewCode = wView(wcnt).viewCode
                    viewWK.viewName = wView(wcnt).viewName
                    viewWK.viewdKin = wView(wcnt).viewdKin
                    viewWK.viewmKin = wView(wcnt).viewmKin

                    npView.Add(viewWK)
                Next

                '合計表示
                Dim viewWKsyu As New FETCHCLS.NpView
                viewWKsyu.viewCode = Nothing
                viewWKsyu.viewName = "◆◇　合計　◇◆"
                viewWKsyu.viewdKin = wmKin
                viewWKsyu.viewmKin = wiKin
                npView.Add(viewWKsyu)
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#Region "表示モジュール"
    '支払データの表示
    Private Function shiNpDispFunc(ByRef npView As ArrayList) As Boolean
        ' Fills NpShiView with one item per row, formatting both amounts with thousands separators
        ' (1234567 shows as 1,234,567). The last row is the total row appended by the edit step
        ' and gets an AliceBlue background. An empty list leaves the existing items on screen and
        ' still returns True.
        Dim cnt As Integer = 0
        Try
            If npView.Count <> 0 Then
                With NpShiView
                    .Items.Clear()
                    For cnt = 0 To npView.Count - 1
                        Dim item As New ListViewItem
                        item.Text = npView(cnt).viewCode
                        item.SubItems.Add(npView(cnt).viewName)
                        item.SubItems.Add(VB.Format(npView(cnt).viewdKin, "#,##0"))
                        item.SubItems.Add(VB.Format(npView(cnt).viewmKin, "#,##0"))
                        If cnt = npView.Count - 1 Then
                            item.BackColor = Color.AliceBlue
                        End If

                        .Items.Add(item)
                    Next
                    .Focus()
                End With
                ' Uses the same 20-row threshold and the same 409/395 widths as SyShiNpDispFunc.
                If npView.Count > 20 Then
                    NpShiView.Width = 409 '変更日付でずれていたため追加
                Else
                    NpShiView.Width = 395
                End If
            End If
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function
    '支払控除データの表示
    Private Function SyShiNpDispFunc(ByRef npView As ArrayList) As Boolean
        ' Does the same as shiNpDispFunc, but for NpSyShiView: the same columns, formatting,
        ' total-row highlight, 20-row width switch and handling of an empty list.
        Dim cnt As Integer = 0
        Try
            If npView.Count <> 0 Then
                With NpSyShiView
                    .Items.Clear()
                    For cnt = 0 To npView.Count - 1
                        Dim item As New ListViewItem
                        item.Text = npView(cnt).viewCode
                        item.SubItems.Add(npView(cnt).viewName)
                        item.SubItems.Add(VB.Format(npView(cnt).viewdKin, "#,##0"))
                        item.SubItems.Add(VB.Format(npView(cnt).viewmKin, "#,##0"))
                        If cnt = npView.Count - 1 Then
                            item.BackColor = Color.AliceBlue
                        End If

                        .Items.Add(item)
                    Next
                    .Focus()
                End With
                If npView.Count > 20 Then
                    NpSyShiView.Width = 409 '変更日付でずれていたため追加
                Else
                    NpSyShiView.Width = 395
                End If
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
End Class
