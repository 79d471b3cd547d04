' Tallies movement detail rows fetched with the caller's SQL into the stock records of
' zaikoArrayList, then, when FC00310Z is "2", sets each record's unit prices through 在庫管理売上原価. A
' code list kept in step with zaikoArrayList maps each detail row to its record by position. Rows
' dated before the range start from fromToSet change the carry-over zaiKuri; later rows change
' zaiNyu or zaiSyu and add to zaiDataCnt. FETCHCLS.FZ60TG then runs on the updated list, and its
' result goes back through blntana. Option Strict Off permits the late-bound field access on
' ArrayList elements that the whole routine relies on.
Option Strict Off
Option Explicit On

Partial Module COMMONMDL

    '********************************************************************************
    '機能      :  新在庫処理
    '
    '返り値    :  True  = 処理成功、False = 処理失敗
    '
    '作成日時  : 2010/07/06
    '********************************************************************************
    Function zaikoDataSyu(ByVal inpDate As String, ByVal strSQL As String, ByRef zaikoArrayList As System.Collections.ArrayList, Optional ByRef blntana As Boolean = False) As Boolean

        Dim i As Long
        Dim l As Integer
        Dim ii As Long
        i = 0
        l = 0
        ii = 0

        ' Filled by fetchMei. Its elements are read late-bound, so field names such as FZ50120R
        ' are checked only at run time.
        Dim ZiArrayList As New ArrayList

        ' Holds each record's zaiCode at the same index as the record, so IndexOf on a code gives
        ' the position of the record to update.
        Dim FZ60ArrayList As New ArrayList

        Dim wFromToDate As fromToDate
        Dim cnt As Long = 0
        Dim 残数 As Single   '進捗件数計算用

        Try


            'カーソルを砂時計にする
            Cursor.Current = Cursors.WaitCursor

            '明細データを取得する
            If FETCHCLS.fetchMei(strSQL, ZiArrayList) Then

                '検索配列を用意する
                For i = 0 To zaikoArrayList.Count - 1
                    FZ60ArrayList.Add(zaikoArrayList(i).zaiCode)
                Next

                '集計範囲を設定する
                If fromToSet(inpDate, wFromToDate) Then

                For l = 0 To ZiArrayList.Count - 1

                    ' Rows whose code has no record are skipped. If zaiCode repeats, IndexOf
                    ' returns the first match, so only that record is updated.
                    ii = FZ60ArrayList.IndexOf(ZiArrayList(l).FZ50120R)
                    If ii <> -1 Then   'その品目の在庫データがzaikoArrayListに存在する場合

                        ' Only the range start is tested here. Any row not before it counts as
                        ' in-range, so which rows arrive at all depends on the caller's SQL.
                        If ZiArrayList(l).FZ50040R < wFromToDate.startDay Then   '処理対象日より前の日付の場合

                            ' FZ50010R picks the kind and FZ50020R the direction. Kind "1" uses
                            ' signs opposite to kinds "3" and "5": a kind "1" 入庫 of 4 lowers
                            ' zaiKuri by 4, while a kind "3" 入庫 of 4 raises it by 4. Unlisted
                            ' codes leave zaiKuri unchanged.
                            Select Case ZiArrayList(l).FZ50010R
                                Case "1"   'ZaikoMeisai.vbMeisaiType_Nyusyukko = 1

                                    Select Case ZiArrayList(l).FZ50020R
                                        Case "1"   '入庫
                                            zaikoArrayList(ii).zaiKuri = zaikoArrayList(ii).zaiKuri - ZiArrayList(l).FZ50180R
                                        Case "2"   '出庫
                                            zaikoArrayList(ii).zaiKuri = zaikoArrayList(ii).zaiKuri + ZiArrayList(l).FZ50180R
                                        Case "3"   '増
                                            zaikoArrayList(ii).zaiKuri = zaikoArrayList(ii).zaiKuri + ZiArrayList(l).FZ50180R
                                    End Select
                                Case "3"   'ZaikoMeisai.vbMeisaiType_Kaisyu = 3
                                    Select Case ZiArrayList(l).FZ50020R
                                        Case "1"   '入庫
                                            zaikoArrayList(ii).zaiKuri = zaikoArrayList(ii).zaiKuri + ZiArrayList(l).FZ50180R
                                        Case "2"   '出庫
                                            zaikoArrayList(ii).zaiKuri = zaikoArrayList(ii).zaiKuri - ZiArrayList(l).FZ50180R
                                        Case "3"   '増
                                            zaikoArrayList(ii).zaiKuri = zaikoArrayList(ii).zaiKuri - ZiArrayList(l).FZ50180R
                                    End Select
                                Case "5"   'ZaikoMeisai.vbMeisaiType_Syunyuu = 5
                                    Select Case ZiArrayList(l).FZ50020R
                                        Case "1"   '入庫
                                            zaikoArrayList(ii).zaiKuri = zaikoArrayList(ii).zaiKuri + ZiArrayList(l).FZ50180R
                                        Case "2"   '出庫
                                            zaikoArrayList(ii).zaiKuri = zaikoArrayList(ii).zaiKuri - ZiArrayList(l).FZ50180R
                                    End Select
                            End Select

                        Else
                            ' Within the range, kind "1" rows all land in zaiSyu and kind "3" rows
                            ' in zaiNyu. Each adds on 入庫 and subtracts on 出庫 or 増.
                            Select Case ZiArrayList(l).FZ50010R
                                Case "1"   'ZaikoMeisai.vbMeisaiType_Nyusyukko = 1
                                    Select Case ZiArrayList(l).FZ50020R
                                        Case "1"   '入庫
                                            zaikoArrayList(ii).zaiSyu = zaikoArrayList(ii).zaiSyu + ZiArrayList(l).FZ50180R
                                        Case "2"   '出庫
                                            zaikoArrayList(ii).zaiSyu = zaikoArrayList(ii).zaiSyu - ZiArrayList(l).FZ50180R
                                        Case "3"   '増
                                            zaikoArrayList(ii).zaiSyu = zaikoArrayList(ii).zaiSyu - ZiArrayList(l).FZ50180R
                                    End Select
                                Case "3"   'ZaikoMeisai.vbMeisaiType_Kaisyu = 3
                                    Select Case ZiArrayList(l).FZ50020R
                                        Case "1"   '入庫
                                            zaikoArrayList(ii).zaiNyu = zaikoArrayList(ii).zaiNyu + ZiArrayList(l).FZ50180R
                                        Case "2"   '出庫
                                            zaikoArrayList(ii).zaiNyu = zaikoArrayList(ii).zaiNyu - ZiArrayList(l).FZ50180R
                                        Case "3"   '増
                                            zaikoArrayList(ii).zaiNyu = zaikoArrayList(ii).zaiNyu - ZiArrayList(l).FZ50180R
                                    End Select
                                ' Kind "5" splits across both columns: 入庫 adds to zaiNyu, and 出庫
                                ' adds to zaiSyu.
                                Case "5"   'ZaikoMeisai.vbMeisaiType_Syunyuu = 5
                                    Select Case ZiArrayList(l).FZ50020R
                                        Case "1"   '入庫
                                            zaikoArrayList(ii).zaiNyu = zaikoArrayList(ii).zaiNyu + ZiArrayList(l).FZ50180R
                                        Case "2"   '出庫
                                            zaikoArrayList(ii).zaiSyu = zaikoArrayList(ii).zaiSyu + ZiArrayList(l).FZ50180R
                                    End Select
                            End Select
                            ' Counts every in-range row that matched a record, including rows
                            ' whose codes matched no Case above.
                            zaikoArrayList(ii).zaiDataCnt = zaikoArrayList(ii).zaiDataCnt + 1
                        End If
                    End If

                    '実行中メッセージ
                    残数 = (l + 1) Mod 10
                    ' Refreshes the label on every tenth row and on the last row; with 25 rows it
                    ' shows 10, 20 and 25. DoEvents lets the form repaint during the loop.
                    If 残数 = 0 Or (l + 1) = ZiArrayList.Count Then
                        ShelfNeo.ToolStripStatusLabelCnt.Text = CStr(l + 1) & "件処理中です…"
                        Application.DoEvents()
                    End If
                Next l

                Else
                    '集計範囲取得に失敗しました
                    Call errProc("COMMONMDL-zaikoDataSyu", "集計範囲取得に失敗しました")
                End If
            End If

            ' Runs whether or not fetchMei and fromToSet succeeded, on the list as updated above.
            blntana = FETCHCLS.FZ60TG(inpDate, zaikoArrayList)

            ' The pricing pass runs only when FC00310Z is "2"; otherwise prices stay as they came
            ' in.
            If FC00310Z = "2" Then
                ' ステータスバー表示
                With ShelfNeo.ToolStripPrgBar
                    .Visible = True
                    ' 最大値設定
                    .Maximum = zaikoArrayList.Count
                End With
                ShelfNeo.ToolStripStatusLabelCnt.Text = Nothing

                ' Holds the codes of all fetched detail rows in ZiArrayList order, for use by
                ' 在庫管理売上原価.
                Dim ZD03Code As New ArrayList
                Dim jj As Long = 0
                For jj = 0 To ZiArrayList.Count - 1
                    ZD03Code.Add(ZiArrayList(jj).FZ50120R)
                Next
                Dim FZ60ArraylistA As New ArrayList
                Dim FZ60Code As New ArrayList
                strSQL = Nothing

                'FZ60から処理日より前のデータを品目コード順、実績日付の降順で取得する
                strSQL = "select * from FZ60 where FZ60010 <'" & Replace(inpDate, "'", "''") & " '"
                ' Sorts by FZ60020, then FZ60010 descending, so within one code the first row has
                ' the highest FZ60010 below inpDate. Quotes in inpDate are doubled before it goes
                ' into the literal.
                strSQL = strSQL & " order by FZ60020,FZ60010 DESC"
                ' FZ60Code lines up index for index with FZ60ArraylistA. If the fetch fails, both
                ' stay empty and pricing still proceeds.
                If FETCHCLS.fetchFZ60(strSQL, FZ60ArraylistA) Then
                    For jj = 0 To FZ60ArraylistA.Count - 1
                        FZ60Code.Add(FZ60ArraylistA(jj).FZ60020R)
                    Next
                End If

                Dim 現在日付業使われている製品コード As Single
                For cnt = 0 To zaikoArrayList.Count - 1

                    現在日付業使われている製品コード = 在庫管理売上原価("Before", zaikoArrayList, FZ60ArrayList, FZ60ArraylistA, FZ60Code, cnt, inpDate, ZiArrayList, ZD03Code)
                    ' A result of -999999 falls back to zaiTgTanka when that is nonzero, and 0
                    ' leaves both prices as they were. Any other value is copied into zaiTanka and
                    ' zaiIdoTanka.
                    If 現在日付業使われている製品コード <> -999999 Then
                        If 現在日付業使われている製品コード <> 0 Then
                            zaikoArrayList(cnt).zaiTanka = 現在日付業使われている製品コード
                            zaikoArrayList(cnt).zaiIdoTanka = 現在日付業使われている製品コード
                        End If
                    ElseIf zaikoArrayList(cnt).zaiTgTanka <> 0 Then
                        zaikoArrayList(cnt).zaiTanka = zaikoArrayList(cnt).zaiTgTanka   '標準単価取得
                        zaikoArrayList(cnt).zaiIdoTanka = zaikoArrayList(cnt).zaiTgTanka
                    End If

                    '次製品に現在日付使われている単価があれば取得
                    zaikoArrayList(cnt).zaiKuriTanka = 在庫管理売上原価("Next", zaikoArrayList, FZ60ArrayList, FZ60ArraylistA, FZ60Code, cnt, inpDate, ZiArrayList, ZD03Code)

                    '実行中メッセージ
                    残数 = (cnt + 1) Mod 10
                    ' zaiKuriTanka takes the "Next" result above as returned. Progress follows the
                    ' every-tenth rule and also moves the bar, whose Maximum is the record count.
                    If 残数 = 0 Or cnt + 1 = zaikoArrayList.Count Then
                        ShelfNeo.ToolStripStatusLabelCnt.Text = CStr(cnt + 1) & "件処理中です…"
                        ShelfNeo.ToolStripPrgBar.Value = CInt(cnt + 1)
                        Application.DoEvents()
                    End If
                Next
            End If
            ' Only the local detail list is cleared; the updated zaikoArrayList returns to the
            ' caller by reference.
            ZiArrayList.Clear()
            ' ステータスバー非表示化
            ShelfNeo.ToolStripPrgBar.Visible = False
            ShelfNeo.ToolStripStatusLabelCnt.Text = Nothing

            'カーソルを元に戻す
            Cursor.Current = Cursors.Default
            ' Also reached when fetchMei or fromToSet failed, so True only means no exception
            ' occurred.
            zaikoDataSyu = True

        Catch ex As Exception
            ' Exceptions reach the caller unchanged, and Finally still restores the default
            ' cursor.
            Throw
        Finally
            'カーソルを元に戻す
            Cursor.Current = Cursors.Default
        End Try

    End Function

End Module
