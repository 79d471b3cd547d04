' Exports purchase slip rows to a new Excel worksheet through late-bound COM, writing one line per
' item, a subtotal line per slip and a grand total line. Account records are read from FT10 once
' for lookups. shiFormat and shiHdFunc lay out rows 1 to 3 before data is written from row 4, and
' printSetup then repeats those rows on every printed page. The input list must already be grouped
' by FZ50050R, because a subtotal is written each time that value changes from the previous row.
' On success Excel is left visible for the user; on an exception it is quit; and the COM reference
' is released whenever one was created.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form

    '              仕入伝票excel抽出
    '               out:true,false
    '***************************************************************************************************
    Private Function shiExcel(ByRef FZ50ArrayList As ArrayList) As Boolean
        ' FT10KNArrayList holds only the FT10020R values of FT10ArrayList in the same order, so an
        ' index found in it selects the matching full record.
        Dim FT10ArrayList As New ArrayList '科目名称 2007/06/28
        Dim FT10KNArrayList As New ArrayList '科目名称 2007/06/28
        Dim I As Long
        Dim IP As Long

        ' dblSuu collects the current slip's tax rows and dblKin its item amounts, and both reset
        ' at each slip break; being Long, they store added values as whole numbers.
        Dim dblSuu As Long
        Dim dblKin As Long

        ' Grand totals of item amounts (dblGSuuAll) and tax (dblGKinKei) over all slips, never
        ' reset.
        Dim dblGSuuAll As Long

        Dim dblGKinKei As Long
        Dim dblGKomiKei As Long

        ' Number of item lines written for the current slip, used to decide whether a subtotal
        ' line is needed.
        Dim intGCnt As Integer
        Dim lngRow As Long
        ' Slip number of the previous row; 0 means no slip has been seen yet.
        Dim dblDenNo As Long

        Dim strSql As String
        ' Starts as a plain Object, so the IsComObject checks in Catch and Finally are False if
        ' CreateObject fails, and no Quit or release is tried on it.
        Dim xlApp As New Object()        'Excel.Application          'エクセルアプリケーション
        Dim xlWS As Object

        Dim strNouki As String

        IP = 0
        I = 0
        dblDenNo = 0    '伝票№ｾｯﾄ
        dblKin = 0      '伝票総額
        dblSuu = 0      '税
        dblGSuuAll = 0
        dblGKinKei = 0
        dblGKomiKei = 0 '込み金額
        lngRow = 0
        intGCnt = 0     '名称計Ｃｎｔ

        strNouki = CStr(0)

        Try
            '科目マスタ（科目名称取得）
            strSql = "select * from FT10 where FT10010 = '1'"
            strSql = strSql & " order by FT10010"
            ' If the fetch returns False both lists stay empty, every later lookup returns -1, and
            ' the account columns stay blank.
            If FETCHCLS.fetchFT10(strSql, FT10ArrayList) = True Then
                For I = 0 To FT10ArrayList.Count - 1
                    FT10KNArrayList.Add(FT10ArrayList(I).FT10020R)
                Next
            End If

            Cursor.Current = Cursors.WaitCursor            ' カーソルをビジー状態にする

            xlApp = VB.CreateObject("Excel.Application") ' excpl起動
            With xlApp
                .Workbooks.Add()            ' 新規ブック
                xlWS = .Worksheets("Sheet1")
                xlWS.Select()

                'シート定義（項目幅）
                If shiFormat(xlApp.Worksheets("Sheet1")) = False Then
                    Call errProc("frmNpShiire-shiExcel", "ｼｰﾄ定義に失敗しました。")
                    '項目名印字
                ElseIf shiHdFunc(xlApp.Worksheets("Sheet1")) = False Then
                    Call errProc("frmNpShiire-shiExcel", "見出し作成に失敗しました。")
                Else
                    ' Rows 1 to 3 hold the heading that printSetup repeats on each page, so data
                    ' starts at row 4.
                    lngRow = 4

                    '出力
                    For I = 0 To FZ50ArrayList.Count - 1
                        '伝票№ﾌﾞﾚｲｸ
                        If FZ50ArrayList.Item(I).FZ50050R <> dblDenNo Then
                            ' The first row only records its slip number, since there is no
                            ' earlier slip to total.
                            If dblDenNo = 0 Then

                                dblDenNo = FZ50ArrayList.Item(I).FZ50050R

                            Else
                                '仕入先計印字
                                If intGCnt > 1 Or dblSuu <> 0 Then
                                    xlWS.Cells(lngRow, 9).Value = "(伝票No" & dblDenNo & "計"

                                    '右寄せ
                                    xlWS.Range(xlWS.Cells(lngRow, 11), xlWS.Cells(lngRow, 13)).HorizontalAlignment = xlRight
                                    If dblSuu <> 0 Then
                                        xlWS.Cells(lngRow, 11).Value = "税"
                                        xlWS.Cells(lngRow, 12).Value = Format(dblSuu, "###,###")
                                    End If
                                    xlWS.Cells(lngRow, 13).Value = Format(dblKin + dblSuu, "###,##0")
                                    xlWS.Cells(lngRow, 14).Value = ")"
                                    lngRow = lngRow + 1
                                End If
                                ' Reset only after the subtotal, so the old slip number and sums
                                ' are still in place while it is printed.
                                dblDenNo = FZ50ArrayList.Item(I).FZ50050R
                                dblKin = 0
                                dblSuu = 0
                                intGCnt = 0     '名称計Ｃｎｔ

                            End If
                        End If
                        '消費税数量、金額ｾｯﾄ
                        If isZei(CStr(FZ50ArrayList.Item(I).FZ50120R)) = True Then
                            '単価
                            If FZ50ArrayList.Item(I).FZ50020R = "1" Then
                                ' Tax rows are summed but get no line of their own: FZ50020R "1"
                                ' adds and any other value subtracts, the same rule as for item
                                ' rows.
                                dblSuu = dblSuu + FZ50ArrayList.Item(I).FZ50200R
                                dblGKinKei = dblGKinKei + FZ50ArrayList.Item(I).FZ50200R
                            Else
                                dblSuu = dblSuu - FZ50ArrayList.Item(I).FZ50200R
                                dblGKinKei = dblGKinKei - FZ50ArrayList.Item(I).FZ50200R
                            End If
                        Else
                            '品名
                            If FZ50ArrayList.Item(I).FZ50060R = 1 Then
                                '品№
                                xlWS.Cells(lngRow, 1).Value = FZ50ArrayList.Item(I).FZ50030R

                                ' Text format keeps the code exactly as stored instead of letting
                                ' Excel convert it to a number.
                                xlWS.Cells(lngRow, 2).NumberFormat = "@"
                                xlWS.Cells(lngRow, 2).Value = FZ50ArrayList.Item(I).FZ50070R

                                '科目№
                                IP = FT10KNArrayList.IndexOf(FZ50ArrayList.Item(I).FZ50070R)
                                ' IndexOf returns the first entry equal to FZ50070R; with no match
                                ' (-1), columns 3 and 4 are left empty.
                                If IP <> -1 Then
                                    xlWS.Cells(lngRow, 3).Value = FT10ArrayList.Item(IP).FT10030R
                                    '科目名称
                                    xlWS.Cells(lngRow, 4).Value = zeiName(CStr(FT10ArrayList.Item(IP).FT10130R), False)
                                End If
                                '摘要
                                xlWS.Cells(lngRow, 5).Value = FZ50ArrayList.Item(I).FZ50050R
                            End If

                            ' Columns 1 to 5 are filled only when FZ50060R is 1, so other lines of
                            ' the same slip start at column 6.
                            xlWS.Cells(lngRow, 6).Value = FZ50ArrayList.Item(I).FZ50060R

                            xlWS.Cells(lngRow, 7).Value = kName(CStr(FZ50ArrayList(I).FZ50010R), CStr(FZ50ArrayList(I).FZ50020R))
                            xlWS.Cells(lngRow, 8).NumberFormat = "@"
                            xlWS.Cells(lngRow, 8).Value = FZ50ArrayList.Item(I).FZ50120R
                            xlWS.Cells(lngRow, 9).Value = FZ50ArrayList.Item(I).FZ50140R
                            ' Quantity here, and the amount in column 13, are multiplied by
                            ' cmpMark's result for FZ50010R and FZ50020R; the running totals
                            ' instead use FZ50200R with their own sign rule.
                            xlWS.Cells(lngRow, 10).Value = Format(cmpMark(CStr(FZ50ArrayList(I).FZ50010R), CStr(FZ50ArrayList(I).FZ50020R)) * FZ50ArrayList.Item(I).FZ50180R, editSu(0))
                            xlWS.Cells(lngRow, 11).Value = FZ50ArrayList.Item(I).FZ50160R
                            xlWS.Cells(lngRow, 12).Value = Format(FZ50ArrayList.Item(I).FZ50190R, "#####0.00")     '売上率
                            ' ColorIndex is set on both branches because the same cell position is
                            ' reused on every row.
                            If FZ50ArrayList.Item(I).FZ50010R = "3" And (FZ50ArrayList.Item(I).FZ50020R = "2" Or FZ50ArrayList.Item(I).FZ50020R = "3") Then
                                'セルのフォントを変える（*値引'=3　*返品'=2）
                                xlWS.Range(xlWS.Cells(lngRow, 13), xlWS.Cells(lngRow, 13)).Font.ColorIndex = 3
                            Else
                                'セルのフォントを変える（通常)
                                xlWS.Range(xlWS.Cells(lngRow, 13), xlWS.Cells(lngRow, 13)).Font.ColorIndex = 1
                            End If

                            xlWS.Cells(lngRow, 13).Value = Format(cmpMark(CStr(FZ50ArrayList(I).FZ50010R), CStr(FZ50ArrayList(I).FZ50020R)) * FZ50ArrayList.Item(I).FZ50200R, "###,##0")  '金額計

                            xlWS.Cells(lngRow, 14).Value = SyzeiName(CStr(FZ50ArrayList.Item(I).FZ50170R))

                            strNouki = CStr(FZ50ArrayList(I).FZ50250R)
                            xlWS.Cells(lngRow, 15).Value = strNouki

                            ' FZ50020R "1" adds the amount to the slip and grand totals, and any
                            ' other value subtracts it.
                            If FZ50ArrayList.Item(I).FZ50020R = "1" Then
                                '在庫、得意先に加算
                                dblKin = dblKin + FZ50ArrayList.Item(I).FZ50200R
                                dblGSuuAll = dblGSuuAll + FZ50ArrayList.Item(I).FZ50200R
                            Else
                                '在庫、得意先に減算
                                dblKin = dblKin - FZ50ArrayList.Item(I).FZ50200R
                                dblGSuuAll = dblGSuuAll - FZ50ArrayList.Item(I).FZ50200R
                            End If
                            ' Only item rows move to a new row and count toward intGCnt.
                            lngRow = lngRow + 1
                            intGCnt = intGCnt + 1
                        End If
                        ' Progress is updated for every record, tax rows included.
                        Call barDisp("仕入伝票モニタ", I, FZ50ArrayList.Count, Nothing)
                    Next
                    '仕入伝票計印字
                    If intGCnt > 1 Or dblSuu <> 0 Then
                        xlWS.Cells(lngRow, 9).Value = "(伝票No" & dblDenNo & "計"

                        '右寄せ
                        xlWS.Range(xlWS.Cells(lngRow, 11), xlWS.Cells(lngRow, 13)).HorizontalAlignment = xlRight
                        If dblSuu <> 0 Then
                            xlWS.Cells(lngRow, 11).Value = "税"
                            xlWS.Cells(lngRow, 12).Value = Format(dblSuu, "###,###")
                        End If
                        xlWS.Cells(lngRow, 13).Value = Format(dblKin + dblSuu, "###,##0")
                        xlWS.Cells(lngRow, 14).Value = ")"
                        lngRow = lngRow + 1

                    End If

                    'セルの罫線を引く
                    xlWS.Range(xlWS.Cells(lngRow, 1), xlWS.Cells(lngRow, 15)).Borders(xlEdgeTop).LineStyle = xlContinuous

                    ' Grand total line, framed by the top and bottom borders across columns 1 to
                    ' 15.
                    xlWS.Cells(lngRow, 9).Value = "(◆◇　合計　◇◆"

                    '右寄せ
                    xlWS.Range(xlWS.Cells(lngRow, 11), xlWS.Cells(lngRow, 13)).HorizontalAlignment = xlRight
                    xlWS.Cells(lngRow, 11).Value = "税"
                    ' With "###,###" a zero tax total shows as an empty cell, while the total
                    ' beside it, formatted "###,##0", shows 0.
                    xlWS.Cells(lngRow, 12).Value = Format(dblGKinKei, "###,###")

                    '右寄せ
                    xlWS.Range(xlWS.Cells(lngRow, 13), xlWS.Cells(lngRow, 13)).HorizontalAlignment = xlRight
                    ' The grand total adds grand tax to grand item amounts, just as each subtotal
                    ' adds dblSuu to dblKin.
                    xlWS.Cells(lngRow, 13).Value = Format(dblGSuuAll + dblGKinKei, "###,##0")
                    xlWS.Cells(lngRow, 14).Value = ")"

                    '罫線
                    xlWS.Range(xlWS.Cells(lngRow, 1), xlWS.Cells(lngRow, 15)).Borders(xlEdgeBottom).LineStyle = xlContinuous

                    '*************************
                    '
                    '   項目名と罫線を印刷設定
                    '
                    '******************************
                    If printSetup(xlApp.Worksheets("Sheet1"), "$1:$3", 0, 0) = False Then
                        ' A page setup failure is reported, but the finished data is still shown.
                        Call errProc("frmNpShiire-uriExcel", "ﾍﾟｰｼﾞ設定に失敗しました。")
                    End If

                    ' Only the used range is resized, so this must follow all writes to cover
                    ' every line.
                    xlWS.UsedRange.Font.Size = 10

                    xlWS.Cells(4, 1).Select()

                    Call barDisp(Nothing, Nothing, Nothing, "仕入伝票モニタ")
                End If

                xlWS = Nothing
                Cursor.Current = Cursors.Default
                ' Visible is set last, after all output, and Excel stays open for the user
                ' afterwards.
                .Visible = True          '仕上げにEXcelを表示
            End With
            Return True

        Catch ex As Exception
            ' On an exception alerts are turned off so Quit closes the unsaved workbook without a
            ' prompt, and the error is then rethrown to the caller.
            If System.Runtime.InteropServices.Marshal.IsComObject(xlApp) Then
                xlApp.DisplayAlerts = False
                xlApp.Quit()
            End If
            Throw
        Finally
            If System.Runtime.InteropServices.Marshal.IsComObject(xlApp) Then
                ' This runs on success too; it only drops this program's reference, and the
                ' visible Excel window stays open.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            End If
            xlApp = Nothing                  'Excelオブジェクト解放
            ' Forces collection so the runtime wrappers left by the many temporary Cells and Range
            ' calls are released as well.
            Call System.GC.Collect()           '全てのオブジェクトに対して実行

        End Try

    End Function


End Class
