' Computes one consumption-tax amount per group of a contract's detail rows, then inserts a tax
' row after each group that holds a row coded "3". mZeiCmp reads the contract from FT10 and,
' depending on COMMONMDL.FC00280Z, groups rows either by the second sMark-separated part of
' FZ50040R ("31") or by the tax intervals in zeiAreaR (otherwise), writing one lngZei entry per
' group. FZ50Edit walks the form's FZ50ArrayList with the same grouping, so it must run after
' mZeiCmp on the same rows and zeiAreaR for its k to line up with lngZei. zeiRow builds each
' inserted row.
Option Strict Off
Option Explicit On

Imports AxFBR
Imports System.Runtime.InteropServices.Marshal
Imports Shelf.COMMONMDL
Imports Shelf.FETCHCLS


Partial Public Class frmshMoto
    Inherits System.Windows.Forms.Form

    '----<<mZeiCmp>>-----------------------------------------------

    '===<概要>========================================================
    '  機能：指定したコードの税計算を行う
    '========================================================<<mZeiCmp>>

    Private Function mZeiCmp(ByVal kaiCode As String, ByRef FZ50ArrayList As ArrayList _
                                   , ByRef zeiAreaR As ArrayList _
                                   , ByRef lngZei() As Long) As Boolean

        Dim j As Long
        Dim k As Integer
        Dim l As Integer
        Dim n As Integer
        ' k is the index of the group being closed and so of lngZei; n keeps the zeiAreaR index of
        ' the last match, so the "31" searches and the final interval search start there.
        k = 0 : l = 0 : n = 0

        Dim kaiAry() As String    '商品配列
        Dim zeig As Long
        Dim zeigoukei() As Long
        ReDim zeigoukei(1)
        zeig = 0
        ReDim zeigoukei(-1)
        Dim kaiAC As New ArrayList        '明細の税コード保持
        Dim zeiSeikyu As FETCHCLS.zeiDataCnt  '売上伝票
        Dim zeiIdx As Integer

        Dim preZhCode As String

        Dim zeidataSave() As String

        ReDim kaiAry(-1)
        preZhCode = Nothing
        ReDim zeidataSave(-1)

        Dim selectSql As String

        ' Quotes in kaiCode are doubled so the value stays inside the SQL literal; rt.Item(0) is
        ' the contract row whose kaiZeikub and kaiZh are used throughout.
        selectSql = "select * from FT10 where FT10010 = '1' and FT10020 = '" & Replace(kaiCode, "'", "''") & "'"


        Dim rt As New ArrayList


        Try

            ' If kaiSet returns False no grouping is done, lngZei is left as passed in, and the
            ' function still returns True.
            If FETCHCLS.kaiSet(selectSql, rt) = True Then    '契約の税区分


                ' Groups are runs of consecutive rows sharing the key kaiAry(1); for keys A, A, B
                ' the change at the third row closes lngZei(0), and the end of the loop writes
                ' lngZei(1).
                If COMMONMDL.FC00280Z = "31" Then        '31.内税計算基本
                    For j = 0 To FZ50ArrayList.Count - 1

                        kaiAry = Split(FZ50ArrayList.Item(j).FZ50040R, COMMONMDL.sMark) '商品を分割する
                        If preZhCode = Nothing Then
                            preZhCode = kaiAry(1)
                        Else
                            ' When blnZei holds for the contract's tax class, the group's amount
                            ' is its summed tax rows (zeig); otherwise seiZei computes it from the
                            ' zeiAreaR entry whose zeiStart carries the same key, and if none is
                            ' found lngZei(k) keeps its prior value (0 for a new element).
                            If preZhCode <> kaiAry(1) Then
                                ReDim Preserve lngZei(k)
                                If COMMONMDL.blnZei(rt.Item(0).kaiZeikub) = True Then
                                    lngZei(k) = zeig
                                Else
                                    For l = n To zeiAreaR.Count - 1
                                        zeidataSave = Split(zeiAreaR.Item(l).zeiStart, COMMONMDL.sMark)
                                        If preZhCode = zeidataSave(1) Then
                                            lngZei(k) = COMMONMDL.seiZei(zeiAreaR, l, rt.Item(0).kaiZh)
                                            n = l
                                            Exit For
                                        End If
                                    Next
                                End If
                                k = k + 1
                                zeig = 0
                                preZhCode = kaiAry(1)
                            End If
                        End If

                        ' Non-tax rows with FZ50170R = "1" go to selTax, and its failure makes the
                        ' whole function return False; tax rows add FZ50200R times cmpMark of the
                        ' row's FZ50010R and FZ50020R to the group's sum.
                        If COMMONMDL.isZei(FZ50ArrayList.Item(j).FZ50120R) = False Then         '明細の行計を加算
                            If FZ50ArrayList.Item(j).FZ50170R = "1" Then
                                If COMMONMDL.selTax(rt.Item(0).kaiZeikub,
                                                FZ50ArrayList.Item(j).FZ50040R,
                                                FZ50ArrayList.Item(j).FZ50010R,
                                                FZ50ArrayList.Item(j).FZ50020R,
                                                FZ50ArrayList.Item(j).FZ50200R,
                                                FZ50ArrayList.Item(j).FZ50170R,
                                                zeiAreaR, False, 0, zeiAreaR.Count - 1, True) = False Then
                                    Return False
                                End If
                            End If
                        Else
                            zeig = (zeig + FZ50ArrayList.Item(j).FZ50200R * COMMONMDL.cmpMark(FZ50ArrayList.Item(j).FZ50010R, FZ50ArrayList.Item(j).FZ50020R))
                        End If
                    Next j
                    ' The last group is closed after the loop, so in this path lngZei ends with at
                    ' least index 0 even when FZ50ArrayList is empty.
                    ReDim Preserve lngZei(k)
                    If COMMONMDL.blnZei(rt.Item(0).kaiZeikub) = True Then
                        lngZei(k) = zeig
                    Else

                        For l = n To zeiAreaR.Count - 1
                            zeidataSave = Split(zeiAreaR.Item(l).zeiStart, COMMONMDL.sMark)
                            If preZhCode = zeidataSave(1) Then
                                lngZei(k) = COMMONMDL.seiZei(zeiAreaR, l, rt.Item(0).kaiZh)
                                Exit For
                            End If
                        Next

                    End If


                Else            '30.内税計算2

                    ' kaiAC mirrors zeiAreaR's intervals so each can count the rows that fell into
                    ' it; zeigoukei holds one tax sum per interval.
                    For j = 0 To zeiAreaR.Count - 1
                        zeiSeikyu = New FETCHCLS.zeiDataCnt
                        zeiSeikyu.zeiStart = zeiAreaR.Item(j).zeiStart
                        zeiSeikyu.zeiEnd = zeiAreaR.Item(j).zeiEnd
                        kaiAC.Add(zeiSeikyu)
                    Next

                    ReDim zeigoukei(zeiAreaR.Count - 1)

                    For j = 0 To FZ50ArrayList.Count - 1    '行毎
                        ' The first row only sets the boundary to the first interval's zeiEnd; a
                        ' later row whose FZ50040R compares greater closes interval k and moves
                        ' the boundary to the next interval's zeiEnd.
                        If preZhCode = Nothing Then
                            preZhCode = zeiAreaR.Item(0).zeiEnd
                        Else
                            If preZhCode < FZ50ArrayList.Item(j).FZ50040R Then
                                ReDim Preserve lngZei(k)
                                ' An interval that received no rows gets no amount assigned, so
                                ' its lngZei entry keeps its prior value.
                                If kaiAC.Item(k).zeiDataCnt > 0 Then
                                    If COMMONMDL.blnZei(rt.Item(0).kaiZeikub) = True Then
                                        lngZei(k) = zeigoukei(k)
                                    Else

                                        ' This search starts at 0, and n records the match so the
                                        ' search after the loop can start from it.
                                        For l = 0 To zeiAreaR.Count - 1 'Zh収録データ数分繰り返し
                                            If preZhCode >= zeiAreaR.Item(l).zeiStart And preZhCode <= zeiAreaR.Item(l).zeiEnd Then
                                                lngZei(k) = COMMONMDL.seiZei(zeiAreaR, l, rt.Item(0).kaiZh)
                                                n = l
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If


                                k = k + 1
                                preZhCode = zeiAreaR.Item(k).zeiEnd
                            End If
                        End If

                        ' The row is counted in, and its tax summed into, the interval indexZei
                        ' picks by FZ50040R, while closing reads zeigoukei by the running index k.
                        zeiIdx = indexZei(kaiAC, FZ50ArrayList.Item(j).FZ50040R)
                        kaiAC.Item(zeiIdx).zeiDataCnt = kaiAC.Item(zeiIdx).zeiDataCnt + 1

                        If COMMONMDL.isZei(FZ50ArrayList.Item(j).FZ50120R) = False Then    '明細の行計を加算
                            If FZ50ArrayList.Item(j).FZ50170R = "1" Then
                                If COMMONMDL.selTax(rt.Item(0).kaiZeikub,
                                                FZ50ArrayList.Item(j).FZ50040R,
                                                FZ50ArrayList.Item(j).FZ50010R,
                                                FZ50ArrayList.Item(j).FZ50020R,
                                                FZ50ArrayList.Item(j).FZ50200R,
                                                FZ50ArrayList.Item(j).FZ50170R,
                                                zeiAreaR, False, 0, zeiAreaR.Count - 1, True) = False Then
                                    Return False
                                End If
                            End If
                        Else
                            zeigoukei(zeiIdx) = (zeigoukei(zeiIdx) + FZ50ArrayList.Item(j).FZ50200R * COMMONMDL.cmpMark(FZ50ArrayList.Item(j).FZ50010R, FZ50ArrayList.Item(j).FZ50020R))
                        End If
                    Next

                    ' Closes the last interval the same way as inside the loop.
                    ReDim Preserve lngZei(k)
                    If kaiAC.Item(k).zeiDataCnt > 0 Then
                        If COMMONMDL.blnZei(rt.Item(0).kaiZeikub) = True Then
                            lngZei(k) = zeigoukei(k)
                        Else

                            For l = n To zeiAreaR.Count - 1
                                If preZhCode >= zeiAreaR.Item(l).zeiStart And preZhCode <= zeiAreaR.Item(l).zeiEnd Then
                                    lngZei(k) = COMMONMDL.seiZei(zeiAreaR, l, rt.Item(0).kaiZh)
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If

            End If

            ' Reached on every path without a selTax failure.
            mZeiCmp = True

        Catch ex As Exception
            ' Throw rethrows the same exception with its stack trace, so callers see the original
            ' error.
            Throw
        End Try

    End Function

    '----<<FZ50Edit>>-----------------------------------------------

    '===<概要>========================================================
    '  機能：期間指定時、mZeiCmpと同じ区切り（月毎／税区間毎）で
    '        各区間の最後の明細の後に消費税行(98)を挿入する
    '========================================================<<FZ50Edit>>

    Private Function FZ50Edit(ByVal zeiAreaR As ArrayList, ByVal zeiKub As String, ByRef lngZei() As Long) As Boolean
        ' editList receives every original row in order plus the inserted tax rows; k follows
        ' mZeiCmp's group index, so a lngZei not produced by mZeiCmp over the same rows and
        ' zeiAreaR can make lngZei(k) go out of range.
        Dim editList As New ArrayList
        Dim preZhCode As String = Nothing
        Dim blnShi As Boolean = False   '区間に仕入明細あり
        Dim j As Integer
        Dim k As Integer = 0

        Try
            For j = 0 To FZ50ArrayList.Count - 1
                If COMMONMDL.FC00280Z = "31" Then
                    ' A key change closes a group; the tax row is added before the current row, so
                    ' it follows the group's last row, whose FZ50040R supplies the date for the
                    ' rate.
                    If preZhCode <> Nothing AndAlso preZhCode <> Split(FZ50ArrayList.Item(j).FZ50040R, COMMONMDL.sMark)(1) Then
                        If blnShi Then editList.Add(zeiRow(editList.Item(editList.Count - 1).FZ50040R, zeiKub, lngZei(k)))
                        ' k advances at every boundary even when no tax row is inserted, keeping
                        ' it aligned with lngZei.
                        k = k + 1
                        blnShi = False
                    End If
                    preZhCode = Split(FZ50ArrayList.Item(j).FZ50040R, COMMONMDL.sMark)(1)
                ElseIf preZhCode = Nothing Then
                    ' Mirrors mZeiCmp's interval mode: the first row sets the boundary, and a row
                    ' past it closes the interval and moves to the next zeiEnd.
                    preZhCode = zeiAreaR.Item(0).zeiEnd
                ElseIf preZhCode < FZ50ArrayList.Item(j).FZ50040R Then
                    If blnShi Then editList.Add(zeiRow(editList.Item(editList.Count - 1).FZ50040R, zeiKub, lngZei(k)))
                    k = k + 1
                    blnShi = False
                    preZhCode = zeiAreaR.Item(k).zeiEnd
                End If
                ' Only groups with at least one row where FZ50010R = "3" get a tax row; groups
                ' holding 2, 0 and 1 such rows get tax rows after the first and third, from
                ' lngZei(0) and lngZei(2).
                If FZ50ArrayList.Item(j).FZ50010R = "3" Then blnShi = True
                editList.Add(FZ50ArrayList.Item(j))
            Next
            ' Closes the final group; with no rows nothing is added and FZ50ArrayList becomes an
            ' empty list.
            If blnShi Then editList.Add(zeiRow(editList.Item(editList.Count - 1).FZ50040R, zeiKub, lngZei(k)))

            ' Replaces the form's list, so later readers of FZ50ArrayList see the inserted rows.
            FZ50ArrayList = editList
            FZ50Edit = True

        Catch ex As Exception
            Throw
        End Try

    End Function

    '消費税行（単月の【消費税】行と同じ形）
    Private Function zeiRow(ByVal denDate As String, ByVal zeiKub As String, ByVal lngZei As Long) As FETCHCLS.FZ50TYPE
        ' FZ50060R 98 and FZ50120R 【消費税】 mark the row as a tax row; FZ50010R "3" and FZ50020R "1"
        ' are fixed codes.
        zeiRow = New FETCHCLS.FZ50TYPE
        zeiRow.FZ50010R = "3"
        zeiRow.FZ50020R = "1"
        zeiRow.FZ50060R = 98
        zeiRow.FZ50120R = "【消費税】"
        ' Joins the tax-class name, 形式, a semicolon and the rate for denDate as a percentage; a
        ' syouhiZei result of 0.1 gives "10%".
        zeiRow.FZ50140R = COMMONMDL.zeiName(zeiKub, False) & "形式" & ";" & COMMONMDL.syouhiZei(denDate, False) * 100 & "%"
        ' The group's amount from lngZei is stored unchanged.
        zeiRow.FZ50200R = lngZei
    End Function

End Class
