' Builds the data behind a stock movement ledger form. limitSet turns the range controls into a
' sort column and code bounds. GetDispMei loads one item's FS30 master row, works out an FZ50 date
' window for the chosen year and month, and passes the result to zaikoDataSyu, cmpKuri and meiDisp
' in that order, stopping at the first failure. cmpKuri reloads the month's FZ50 rows into the
' form-level FZ50ArrayList, rolls the opening quantity through them and appends a carry-forward
' row marked 99. zaikoDisp fills zaiView from the form-level zaikoArrayList, and the price columns
' in both depend on FC00310Z.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmZaikoMei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when the typed end code sorts before the start code. In that case
    ''' StartCode and EndCode keep their incoming values, but sortKey has already been set. For
    ''' example, start "B01" and end "A99" give False.
    ''' </summary>
    Private Function limitSet(ByRef StartCode As String, ByRef EndCode As String, ByRef sortKey As String) As Boolean
        Try
            limitSet = True
            ' opBun compares only the first 3 characters of each combo. The other two options
            ' compare 13 characters and differ only in the sort column.
            If opBun.Checked = True Then
                sortKey = "FS30020"
                If chkAll.Checked = True Then
                    ' The "all" bounds are a blank string up to a run of "Z" or "F" characters,
                    ' wide enough to cover the codes being compared.
                    StartCode = " "
                    EndCode = "ZZZ"
                Else
                    ' This is a string comparison, not a numeric one, so "10" sorts before "9".
                    If Trim(VB.Left(cmbEnd.Text, 3)) < Trim(VB.Left(cmbStart.Text, 3)) Then
                        limitSet = False
                    Else
                        StartCode = Trim(VB.Left(cmbStart.Text, 3))
                        EndCode = Trim(VB.Left(cmbEnd.Text, 3))
                    End If
                End If
            ElseIf opCode.Checked = True Then
                sortKey = "FS30010"
                If chkAll.Checked = True Then
                    StartCode = " "
                    EndCode = "FFFFFFFFFFFFF"
                Else
                    If Trim(VB.Left(cmbEnd.Text, 13)) < Trim(VB.Left(cmbStart.Text, 13)) Then
                        limitSet = False
                    Else
                        StartCode = Trim(VB.Left(cmbStart.Text, 13))
                        EndCode = Trim(VB.Left(cmbEnd.Text, 13))
                    End If
                End If
            Else
                sortKey = "FS30100"
                If chkAll.Checked = True Then
                    StartCode = " "
                    EndCode = "FFFFFFFFFFFFF"
                Else
                    If Trim(VB.Left(cmbEnd.Text, 13)) < Trim(VB.Left(cmbStart.Text, 13)) Then
                        limitSet = False
                    Else
                        StartCode = Trim(VB.Left(cmbStart.Text, 13))
                        EndCode = Trim(VB.Left(cmbEnd.Text, 13))
                    End If
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins year and month with sMark and passes the result through cnvSeireki. GetDispMei later
    ''' splits the result on sMark and reads element 1 as the month number, so the converted text
    ''' must keep that separator.
    ''' </summary>
    Private Function selDate() As String
        '   抽出用にキー年月を作成
        selDate = cmbNen.Text & sMark
        selDate = selDate & cmbMonth.Text
        selDate = cnvSeireki(selDate)
    End Function

    ''' <summary>
    ''' Always returns True unless an exception is thrown. Failures show up only as a cleared
    ''' meiView with print and Excel export disabled, or as a message box when the item is missing.
    ''' </summary>
    Private Function GetDispMei(ByVal syCode As String) As Boolean
        ' ==========================================================================
        '   機能：在庫マスターの FS30010 = syCode の在庫マスターレコードを取得し、明細を表示する
        '   引数：	syCode          (I)  商品
        '   戻値：=True:成功
        ' ==========================================================================
        Dim strSi As String
        Dim strSh As String
        Dim sql As String
        Dim daym() As String
        Dim bln As Boolean
        Dim lCnt As Long
        Dim lst As String
        Dim mkn() As String
        Dim ary As New ArrayList
        lst = Nothing
        strSi = Nothing
        strSh = Nothing
        mkn = New String() {}
        daym = New String() {}
        sql = Nothing
        lCnt = 0
        Try
            ' 明細表示の初期化
            If Not meiviewInit() Then
            End If
            '   月最終日を取得
            daym = New String() {"31", "29", "31", "30", "31", "30", "31", "31", "30", "31", "30", "31"}
            sql = "select * from FS30"
            ' Single quotes are doubled so a code containing a quote stays inside the SQL literal.
            sql = sql & " where FS30010 = '" & Replace(Trim(syCode), "'", "''") & "'"
            If FETCHCLS.zaikoSet(sql, ary) Then
                ' 商品在庫が取得できた場合の処理
                mkn = Split(selDate(), sMark)

                ' When FZ60Set succeeds, the window is limited to the selected month. Otherwise
                ' every FZ50 row up to the selected month's last day is read.
                If FETCHCLS.FZ60Set(selDate(), ary, lst) Then
                    ' 棚卸データがある場合
                    If FETCHCLS.zaikoSyu(selDate(), lst) Then
                        ' 棚卸年月の次月を開始年月としてセット
                        strSi = DateAdd("m", 1, cnvSeireki(lst))
                        strSh = selDate() & sMark & daym(CInt(mkn(1)) - 1)
                    Else
                        ' With no such date, the window covers the whole selected month, from day
                        ' "01" to its last day.
                        strSi = selDate() & sMark & "01"
                        strSh = selDate() & sMark & daym(CInt(mkn(1)) - 1)
                    End If

                    sql = Nothing
                    sql = "select * from FZ50"
                    sql = sql & " where FZ50040 between '"
                    sql = sql & strSi & "'"
                    sql = sql & " and '" & strSh & "'"
                    ' Filters on the zaiCode of the master row just fetched, not on syCode itself.
                    sql = sql & " and FZ50120 = '" & Replace(ary(0).zaiCode, "'", "''") & "'"
                    ' Rows whose FZ50060 is 99 are left out. 99 is the same marker cmpKuri puts on
                    ' the carry-forward row.
                    sql = sql & " and FZ50060 <> " & 99
                    sql = sql & " order by FZ50040,FZ50010 DESC,FZ50050,FZ50060"
                Else
                    sql = "select * from FZ50"
                    sql = sql & " where FZ50060 <> " & 99
                    sql = sql & " and FZ50040 <= " & "'"
                    sql = sql & selDate() & sMark & daym(CInt(mkn(1)) - 1) & "'"
                    sql = sql & " and FZ50120 = '" & Replace(ary(0).zaiCode, "'", "''") & "'"
                    sql = sql & " order by FZ50040,FZ50010 DESC,FZ50050,FZ50060"
                End If

                ' Each stage runs only if the one before it succeeded. A failure in zaikoDataSyu
                ' or cmpKuri empties the detail view instead of showing partial rows.
                If zaikoDataSyu(selDate(), sql, ary, bln) Then
                    ' 次月繰越を算出する
                    If cmpKuri(selDate(), syCode, ary, bln) Then
                        ' 明細データを表示する
                        If meiDisp(ary) Then
                            toolStripDropDownPrint.Enabled = True
                            toolStripItemExcel.Enabled = True
                        Else
                            errProc("frmDispZikoMei-GetDispMei", "明細ﾃﾞｰﾀ表示に失敗しました。")
                        End If
                    Else
                        meiView.Items.Clear()
                        toolStripDropDownPrint.Enabled = False
                        toolStripItemExcel.Enabled = False
                    End If
                Else
                    meiView.Items.Clear()
                    toolStripDropDownPrint.Enabled = False
                    toolStripItemExcel.Enabled = False
                End If
            Else
                MsgBox("商品データがありません。", MsgBoxStyle.Information, "入出庫台帳")
            End If
            GetDispMei = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns False, leaving FZ50ArrayList as fetchMei left it, when fromToSet or fetchMei fails.
    ''' On success the last element of FZ50ArrayList is the carry-forward row, and
    ''' zaikoArrayList(0).zaiTanka has been overwritten.
    ''' </summary>
    Private Function cmpKuri(ByVal inpDate As String, ByVal syCode As String, ByRef zaikoArrayList As ArrayList, ByVal blnSw As Boolean) As Boolean
        ' ==========================================================================
        '   機能：指定年月の明細を取得し、次月繰越行を追加する
        '   引数：	inpDate         (I)  指定年月
        '   戻値：=True:成功、False:失敗（明細が存在しない）
        ' ==========================================================================
        Dim dateArray As fromToDate
        Dim sql As String
        Dim i, cnt As Integer
        Dim zaiTasu, tanka As Single
        sql = Nothing
        dateArray = New fromToDate
        i = Nothing
        cnt = Nothing
        zaiTasu = Nothing
        tanka = Nothing
        Try
            If fromToSet(inpDate, dateArray) = False Then
                errProc("frmDispZaikoMei-cmpKuri", "明細の取得に失敗しました。")
                Exit Function
            End If

            '指定した在庫コードの明細を取得する
            sql = "select * from FZ50 where FZ50040 between "
            sql = sql & "'" & dateArray.startDay & "'"
            sql = sql & " and '" & dateArray.endDay & "'"
            sql = sql & " and FZ50060 <> " & 99
            sql = sql & " and FZ50120 = '" & Replace(Trim(syCode), "'", "''") & "'"
            sql = sql & " order by FZ50120,FZ50040,FZ50010 DESC,FZ50050,FZ50060"

            ' Rows load into the form-level FZ50ArrayList rather than a local list, so the
            ' carry-forward row added below stays with the rest of the month's rows.
            If FETCHCLS.fetchMei(sql, FZ50ArrayList) Then
                ' 在庫マスターの在庫数を繰り越し開始残高として設定する
                zaiTasu = zaikoArrayList(0).zaiTasu + zaikoArrayList(0).zaiKuri

                For i = 0 To FZ50ArrayList.Count - 1
                    '   伝票区分により、計算を行う
                    Select Case FZ50ArrayList(i).FZ50010R
                        Case "1"
                            Select Case FZ50ArrayList(i).FZ50020R
                                Case "1"
                                    zaiTasu = zaiTasu - FZ50ArrayList(i).FZ50180R
                                Case "2"
                                    zaiTasu = zaiTasu + FZ50ArrayList(i).FZ50180R
                                Case "3"
                                    ' The doubled plus is a unary plus, so this line simply adds
                                    ' the quantity.
                                    zaiTasu = zaiTasu + +FZ50ArrayList(i).FZ50180R
                            End Select
                        Case "3"
                            Select Case FZ50ArrayList(i).FZ50020R
                                Case "1"
                                    zaiTasu = zaiTasu + FZ50ArrayList(i).FZ50180R
                                Case "2"
                                    zaiTasu = zaiTasu - FZ50ArrayList(i).FZ50180R
                                Case "3"
                                    zaiTasu = zaiTasu - FZ50ArrayList(i).FZ50180R
                            End Select
                        Case "5"
                            Select Case FZ50ArrayList(i).FZ50020R
                                Case "1"
                                    zaiTasu = zaiTasu + FZ50ArrayList(i).FZ50180R
                                Case "2"
                                    zaiTasu = zaiTasu - FZ50ArrayList(i).FZ50180R
                            End Select
                    End Select
                Next

                ' 次月繰越行の単価を計算する
                tanka = zaikoTanka(0, zaikoArrayList)

                ' When FC00310Z is "1", the price from zaikoTanka is used. Otherwise the master's
                ' zaiKuriTanka is used. The same choice is repeated for the carry row's FZ50190R
                ' below.
                If FC00310Z = "1" Then
                    zaikoArrayList(0).zaiTanka = tanka
                Else
                    zaikoArrayList(0).zaiTanka = zaikoArrayList(0).zaiKuriTanka
                End If

                cnt = FZ50ArrayList.Count - 1
                ' 次月繰越行を設定する
                Dim fz50 As FETCHCLS.FZ50TYPE = New FETCHCLS.FZ50TYPE
                fz50.FZ50060R = 99
                ' The label contains ";", and the unit price is formatted with two decimals, for
                ' example 125.5 shows as "125.50".
                fz50.FZ50230R = "【次月繰越】;(評価単価:" & Format(zaikoArrayList(0).zaiTanka, "#####0.00") & ")"
                fz50.FZ50180R = zaiTasu

                If FC00310Z = "1" Then
                    fz50.FZ50190R = tanka
                Else
                    fz50.FZ50190R = zaikoArrayList(0).zaiKuriTanka
                End If

                ' Appended last, so it comes after the month's ordered rows.
                FZ50ArrayList.Add(fz50)
                cmpKuri = True
            Else
                cmpKuri = False
            End If
            Exit Function
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the form-level zaikoArrayList, not a parameter. When that list is empty, zaiView is
    ''' not cleared and keeps whatever it showed before, yet the function still returns True.
    ''' </summary>
    Private Function zaikoDisp() As Boolean
        ' ==========================================================================
        '   機能：在庫データの一覧表示を行う
        '   引数：	なし
        '   戻値：=True:成功
        ' ==========================================================================
        Dim i As Integer
        Dim zaiTasu As Single
        Dim tanka As Single
        Dim zaiZan As Single
        Dim tmp As Long
        Dim zaiKinZan As Long
        i = Nothing
        tanka = Nothing
        zaiTasu = Nothing
        tmp = Nothing
        zaiZan = Nothing
        zaiKinZan = Nothing
        Try
            If zaikoArrayList.Count > 0 Then
                '   データがある場合集計結果をコントロールに追加
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                With zaiView
                    ' The view is cleared first so each Items(i) index below matches the list
                    ' index i.
                    .Items.Clear()
                    For i = 0 To zaikoArrayList.Count - 1
                        '   前月繰越数量の取得
                        zaiTasu = zaikoArrayList(i).zaiTasu + zaikoArrayList(i).zaiKuri
                        tanka = zaikoTanka(i, zaikoArrayList)

                        If FC00310Z = "1" Then
                            ' The opening amount uses zaiTanka or zaiIdoTanka, depending on
                            ' FC00310Z.
                            tmp = cmpDec(zaiTasu, zaikoArrayList(i).zaiTanka)
                        Else
                            tmp = cmpDec(zaiTasu, zaikoArrayList(i).zaiIdoTanka)
                        End If

                        '   現在数量の取得
                        zaiZan = zaiTasu + zaikoArrayList(i).zaiNyu - zaikoArrayList(i).zaiSyu
                        If FC00310Z = "1" Then
                            ' The closing amount uses zaiTanka or zaiKuriTanka. This pairing
                            ' differs from the opening-amount branch above.
                            zaiKinZan = cmpDec(zaiZan, zaikoArrayList(i).zaiTanka)
                        Else
                            zaiKinZan = cmpDec(zaiZan, zaikoArrayList(i).zaiKuriTanka)
                        End If

                        '   項目を設定
                        .Items.Add(CStr(zaikoArrayList(i).zaiCode), 0)
                        .Items(i).SubItems.Add(zaikoArrayList(i).zaiName)
                        .Items(i).SubItems.Add(Format(zaiTasu, editSu(0)))
                        .Items(i).SubItems.Add(Format(tmp, "###,##0"))
                        .Items(i).SubItems.Add(Format(zaikoArrayList(i).zaiNyu, editSu(0)))
                        .Items(i).SubItems.Add(Format(zaikoArrayList(i).zaiSyu, editSu(0)))
                        .Items(i).SubItems.Add(Format(zaiZan, editSu(0)))
                        If (FC00310Z = "1") Then
                            .Items(i).SubItems.Add(Format(tanka, "###0.00"))
                        Else
                            .Items(i).SubItems.Add(Format(zaikoArrayList(i).zaiKuriTanka, "###0.00"))
                        End If
                        .Items(i).SubItems.Add(Format(zaiKinZan, "###,##0"))
                    Next
                    .Select()
                    ' The view width is switched between two fixed sizes, depending on whether
                    ' there are at least 5 rows.
                    If zaikoArrayList.Count >= 5 Then
                        zaiView.Width = 779
                    Else
                        zaiView.Width = 765
                    End If
                End With
            End If
            zaikoDisp = True
            Exit Function
        Catch ex As Exception
            Throw
        Finally
            ' Runs on success and on exception, so the wait cursor set above is always reset.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Function
End Class
