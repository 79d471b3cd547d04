' Exports a stock movement ledger to Excel, one worksheet per stock item that passes daiPrint and
' has FZ50 rows in the period derived from inpDate. An existence query over the whole period runs
' first, so Excel is started only when something could print. Then, for each item, one query fills
' the detail rows and a second feeds COMMONMDL.入出庫明細売上原価添付, whose wrkArray supplies the unit price
' for outgoing rows and the closing price. Each sheet keeps a running quantity balance that starts
' from zaiTasu plus zaiKuri and ends in a bordered carry-forward row. Option Strict Off is needed
' because both the records and the Excel objects are used late-bound.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmZaikoMei
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True on success and also on the early exits (no period, no matching rows). It
    ''' returns False only when the cost attachment fails, and it rethrows any exception. Each
    ''' element of zaikoArrayList must expose zaiCode, zaiName, zaiTasu and zaiKuri.
    ''' </summary>
    Private Function zaikoMeiExcel_Ido(ByVal inpDate As String, ByRef zaikoArrayList As ArrayList) As Boolean

        Dim strSQL As String = Nothing

        Dim wrkMeisaiArrayList As New ArrayList
        Dim cnt As Integer = 0

        ' Starts as a plain non-null Object rather than Nothing, so the IsComObject test in
        ' Finally skips it if CreateObject was never reached.
        Dim xlAP = New Object()

        Dim reccnt2 As Long = 0
        ' Running quantity balance for the current sheet, re-seeded for each item. Example:
        ' zaiKuri 100 plus zaiTasu 20 starts the balance at 120.
        Dim totFt As Single = 0
        Dim totsu As Long = 0

        Dim xlSheet As Object

        Dim sheetCnt As Integer = 0

        Dim recCnt As Long = 0

        Dim fromTo As New COMMONMDL.fromToDate
        Dim printCount As Integer = 0

        ' preCode and preZaiHin remember the previous row's FZ50050R and FZ50020R, so columns 1
        ' and 2 are written only when that pair changes.
        Dim preCode As Long = 0

        Dim preZaiHin As String = Nothing
        Dim daiTanka As Single = 0
        Dim itemType As Integer = 0

        Dim kensakuArrayList As New ArrayList
        Dim syohinArrayList As New ArrayList

        Dim UntStr4 As String = Nothing
        Dim wrkArray As New ArrayList

        Try
            ' A period that cannot be derived is reported, but the method still returns True, so
            ' the caller cannot tell it apart from success.
            If COMMONMDL.fromToSet(inpDate, fromTo) = False Then
                Call COMMONMDL.errProc("frmZaikoMei-zaikoMeiExcel", "印刷期間の取得に失敗しました。")
                Return True
            End If

            ' With neither option checked, itemType stays 0 and no sheet is renamed, so every
            ' sheet keeps Excel's default name.
            If FETCHCLS.chkSyName Then
                itemType = 1
            ElseIf FETCHCLS.chkSyCode Then
                itemType = 2
            End If

            strSQL = "select * from FZ50 where FZ50040 between "
            strSQL = strSQL + "'" & fromTo.startDay & "'"
            strSQL = strSQL + " and '" & fromTo.endDay & "'"
            strSQL = strSQL + " and FZ50060 <> " & 99
            ' The code range uses the first 13 characters of each combo box and doubles single
            ' quotes so the literal stays intact.
            If chkAll.Checked = False And opCode.Checked Then
                strSQL = strSQL + " and FZ50120 between '" & Trim(VB.Left(cmbStart.Text, 13)).Replace("'", "''") & "'"
                strSQL = strSQL + " and '" & Trim(VB.Left(cmbEnd.Text, 13)).Replace("'", "''") & "'"
            End If

            ' Checks every item's rows over the whole period at once. Nothing found means Excel is
            ' never started.
            If FETCHCLS.existCheck(strSQL) = False Then
                Return True
            End If

            Cursor.Current = Cursors.WaitCursor

            '商品ﾏｽﾀ取得
            Dim rtn As Boolean = toriDataSet(kensakuArrayList, syohinArrayList)

            ' Parallel key lists: an index found by IndexOf in kensakuArray or syohinArray is also
            ' the index of the full record in the matching list, which supplies FT10030R below.
            Dim kensakuArray As New ArrayList
            Dim syohinArray As New ArrayList
            Dim cnt1 As Long = 0
            If kensakuArrayList.Count() <> 0 Then
                For cnt1 = 0 To kensakuArrayList.Count() - 1
                    kensakuArray.Add(kensakuArrayList.Item(cnt1).FT10020R)
                Next
            End If
            If syohinArrayList.Count() <> 0 Then
                For cnt1 = 0 To syohinArrayList.Count() - 1
                    syohinArray.Add(syohinArrayList.Item(cnt1).FT10020R)
                Next
            End If

            '   EXCEL起動
            xlAP = VB.CreateObject("Excel.Application")
            With xlAP
                '   ブック開く
                .Workbooks.Add()

                For cnt = 0 To zaikoArrayList.Count - 1
                    strSQL = Nothing
                    strSQL = "select * from FZ50 where FZ50040 between '"
                    strSQL = strSQL + fromTo.startDay & "'"
                    strSQL = strSQL + " and '" & fromTo.endDay & "'"
                    strSQL = strSQL & " and FZ50120 = '" & zaikoArrayList(cnt).zaiCode & "'"
                    strSQL = strSQL + " and FZ50060 <> " & 99
                    strSQL = strSQL & " order by FZ50040,FZ50010 DESC,FZ50050,FZ50060"
                    ' AndAlso skips the detail fetch entirely for items that daiPrint rejects.
                    If daiPrint(zaikoArrayList, cnt) AndAlso FETCHCLS.fetchMei(strSQL, wrkMeisaiArrayList) Then

                        strSQL = Nothing
                        strSQL = "select * from FZ50"
                        strSQL = strSQL + " where FZ50060 <> " & 99
                        strSQL = strSQL + " and FZ50120 = '" & zaikoArrayList(cnt).zaiCode & "'"
                        strSQL = strSQL + " and FZ50040 between '"
                        strSQL = strSQL & fromTo.startDay & "'"
                        strSQL = strSQL & " and '" & fromTo.endDay & "'"
                        strSQL = strSQL + " order by FZ50040,FZ50010 DESC"
                        ' Fills wrkArray, which both cost lookups below read. A failure here
                        ' aborts the whole export with False, and Finally then quits the
                        ' still-hidden Excel.
                        If COMMONMDL.入出庫明細売上原価添付(zaikoArrayList, strSQL, wrkArray, cnt) = False Then
                            Return False
                        End If

                        ' The first printed item reuses the workbook's default Sheet1. Each later
                        ' one is added after the last filled sheet and becomes the active sheet.
                        ' Excel rejects a duplicate or over-long sheet name with a COM error,
                        ' which the Catch rethrows.
                        If printCount = 0 Then
                            If itemType = 1 Then
                                .Worksheets("Sheet1").Name = zaikoArrayList(cnt).zaiName
                            ElseIf itemType = 2 Then
                                .Worksheets("Sheet1").Name = zaikoArrayList(cnt).zaiCode
                            End If
                        Else
                            .Worksheets.Add(after:=.Worksheets(printCount))
                            If itemType = 1 Then
                                .ActiveSheet.Name = zaikoArrayList(cnt).zaiName
                            ElseIf itemType = 2 Then
                                .ActiveSheet.Name = zaikoArrayList(cnt).zaiCode
                            End If
                        End If

                        ' Worksheet indexes are 1-based, so printCount + 1 is the sheet just
                        ' named. If setup fails, the item is skipped and printCount does not
                        ' advance.
                        If sheetDefine_Ido(xlAP.WorkSheets(printCount + 1)) = False Then
                            Call COMMONMDL.errProc("frmZaikoMei-zaikoMeiExcel", "ｼｰﾄ定義に失敗しました。")
                        Else
                            ' Starting at 4 makes the first detail row 5, below the header rows
                            ' that printSetup later repeats as print titles.
                            recCnt = 4
                            totFt = zaikoArrayList(cnt).zaiTasu + zaikoArrayList(cnt).zaiKuri
                            xlSheet = .WorkSheets(printCount + 1)
                            preZaiHin = Nothing
                            preCode = 0

                            For reccnt2 = 0 To wrkMeisaiArrayList.Count - 1
                                ' recCnt equals 4 only before the first detail row, so the header
                                ' is drawn once per sheet. An item with no detail rows gets no
                                ' header.
                                If recCnt = 4 Then
                                    '見出し作成
                                    If hedFunc_Ido(xlAP.WorkSheets(printCount + 1), zaikoArrayList, cnt, totFt) = False Then
                                        Call COMMONMDL.errProc("frmZaikoMei-zaikoMeiExcel_Ido", "見出し作成に失敗しました。")
                                    End If
                                End If

                                recCnt = recCnt + 1

                                If CStr(preZaiHin) <> wrkMeisaiArrayList(reccnt2).FZ50020R Or preCode <> wrkMeisaiArrayList(reccnt2).FZ50050R Then
                                    xlSheet.Cells(recCnt, 1).Value = wrkMeisaiArrayList(reccnt2).FZ50030R
                                    xlSheet.Cells(recCnt, 2).Value = wrkMeisaiArrayList(reccnt2).FZ50050R
                                    preCode = wrkMeisaiArrayList(reccnt2).FZ50050R
                                    preZaiHin = wrkMeisaiArrayList(reccnt2).FZ50020R
                                End If

                                xlSheet.Cells(recCnt, 3).Value = COMMONMDL.kName(wrkMeisaiArrayList(reccnt2).FZ50010R, wrkMeisaiArrayList(reccnt2).FZ50020R)

                                ' A single space in FZ50070R means there is no code to look up.
                                ' When a code is not found, column 4 is still written, but empty.
                                If wrkMeisaiArrayList(reccnt2).FZ50070R <> " " Then
                                    UntStr4 = Nothing
                                    If wrkMeisaiArrayList(reccnt2).FZ50010R = "5" Then
                                        Dim num3 As Long = syohinArray.IndexOf(wrkMeisaiArrayList(reccnt2).FZ50070R)
                                        If num3 <> -1 Then
                                            UntStr4 = syohinArrayList.Item(num3).FT10030R
                                        End If
                                    Else
                                        Dim num4 As Long = kensakuArray.IndexOf(wrkMeisaiArrayList(reccnt2).FZ50070R)
                                        If num4 <> -1 Then
                                            UntStr4 = kensakuArrayList.Item(num4).FT10030R
                                        End If
                                    End If
                                    xlSheet.Cells(recCnt, 4).Value = UntStr4
                                End If

                                ' Kind "3" takes its sign from cmpMark. Example: a mark of -1 with
                                ' FZ50180R 30 writes -30 in red and moves the balance from 120 to
                                ' 90. Kinds other than "3" and "5" leave the quantity columns and
                                ' the balance untouched.
                                Select Case wrkMeisaiArrayList(reccnt2).FZ50010R
                                    Case "3"

                                        xlSheet.Cells(recCnt, 5).Value = Format(COMMONMDL.cmpMark(wrkMeisaiArrayList(reccnt2).FZ50010R, wrkMeisaiArrayList(reccnt2).FZ50020R) * wrkMeisaiArrayList(reccnt2).FZ50180R, COMMONMDL.editSu(0))

                                        If COMMONMDL.cmpMark(wrkMeisaiArrayList(reccnt2).FZ50010R, wrkMeisaiArrayList(reccnt2).FZ50020R) = -1 Then
                                            xlSheet.Range(xlSheet.Cells(recCnt, 5), xlSheet.Cells(recCnt, 5)).Font.ColorIndex = 3
                                            xlSheet.Range(xlSheet.Cells(recCnt, 7), xlSheet.Cells(recCnt, 7)).Font.ColorIndex = 3
                                        Else
                                            xlSheet.Range(xlSheet.Cells(recCnt, 5), xlSheet.Cells(recCnt, 5)).Font.ColorIndex = 1
                                            xlSheet.Range(xlSheet.Cells(recCnt, 7), xlSheet.Cells(recCnt, 7)).Font.ColorIndex = 1
                                        End If

                                        totFt = totFt + COMMONMDL.cmpMark(wrkMeisaiArrayList(reccnt2).FZ50010R, wrkMeisaiArrayList(reccnt2).FZ50020R) * wrkMeisaiArrayList(reccnt2).FZ50180R

                                        xlSheet.Cells(recCnt, 6).Value = Format(wrkMeisaiArrayList(reccnt2).FZ50190R, "#####0.00")
                                        xlSheet.Cells(recCnt, 7).Value = Format(wrkMeisaiArrayList(reccnt2).FZ50200R, "###,##0")
                                    Case "5"
                                        '数量 
                                        Select Case wrkMeisaiArrayList(reccnt2).FZ50020R
                                            ' Sub-kind "1" is incoming: the quantity goes in
                                            ' column 5 and is added to the balance.
                                            Case "1"
                                                xlSheet.Cells(recCnt, 5).Value = Format(wrkMeisaiArrayList(reccnt2).FZ50180R, COMMONMDL.editSu(0))
                                                totFt = totFt + wrkMeisaiArrayList(reccnt2).FZ50180R
                                            ' Sub-kind "2" is outgoing: the quantity goes in
                                            ' column 8, priced by looking up its kind, sub-kind,
                                            ' FZ50050R and FZ50060R in wrkArray, with the amount
                                            ' from cmpDec in column 10. The quantity is then
                                            ' subtracted from the balance.
                                            Case "2"
                                                xlSheet.Cells(recCnt, 8).Value = Format(wrkMeisaiArrayList(reccnt2).FZ50180R, COMMONMDL.editSu(0))
                                                daiTanka = COMMONMDL.入出庫明細売上原価取得(wrkArray, wrkMeisaiArrayList(reccnt2).FZ50010R, wrkMeisaiArrayList(reccnt2).FZ50020R, wrkMeisaiArrayList(reccnt2).FZ50050R, wrkMeisaiArrayList(reccnt2).FZ50060R)
                                                xlSheet.Cells(recCnt, 9).Value = Format(daiTanka, "#####0.00")
                                                xlSheet.Cells(recCnt, 10).Value = Format(COMMONMDL.cmpDec(wrkMeisaiArrayList(reccnt2).FZ50180R, daiTanka), "###,##0")
                                                totFt = totFt - wrkMeisaiArrayList(reccnt2).FZ50180R
                                        End Select
                                End Select

                                ' Column 11 shows the balance after this row, so the last detail
                                ' row matches the carry-forward figure.
                                xlSheet.Cells(recCnt, 11).Value = Format(totFt, COMMONMDL.editSu(0))

                                xlSheet.Cells(recCnt, 12).Value = wrkMeisaiArrayList(reccnt2).FZ50230R

                            Next reccnt2

                            ' The carry-forward row sits directly below the last detail row and is
                            ' bordered across columns 1 to 12.
                            recCnt = recCnt + 1

                            With xlSheet.Range(xlSheet.Cells(recCnt, 1), xlSheet.Cells(recCnt, 12))
                                .Borders(xlEdgeTop).LineStyle = xlContinuous
                                .Borders(xlEdgeBottom).LineStyle = xlContinuous
                            End With

                            ' The closing unit price comes from wrkArray as a whole, not from any
                            ' single row.
                            daiTanka = COMMONMDL.最終売上原価取得(wrkArray)

                            xlSheet.Cells(recCnt, 4).Value = "【次月繰越】(評価単価:" & Format(daiTanka, "#####0.00") & ")"

                            xlSheet.Cells(recCnt, 11).Value = Format(totFt, COMMONMDL.editSu(0))

                            ' The stock amount is cmpDec of the final balance and the closing
                            ' price, narrowed to Long under Option Strict Off.
                            totsu = COMMONMDL.cmpDec(totFt, daiTanka)
                            xlSheet.Cells(recCnt, 12).Value = "(在庫金額;" & Format(totsu, "###,##0") & ")"

                            ' A page-setup failure is only reported. The sheet is still counted as
                            ' printed.
                            If COMMONMDL.printSetup(xlAP.WorkSheets(printCount + 1), "$1:$3", 0, 0) = False Then
                                Call COMMONMDL.errProc("zaikoMeiExcel_Ido", "ﾍﾟｰｼﾞ設定に失敗しました。")
                            End If

                            ' Runs after every cell on the sheet is written, so the font size
                            ' covers the whole used range.
                            xlSheet.UsedRange.Font.Size = 10

                            ' Only filled sheets advance printCount, so the next sheet is inserted
                            ' after this one.
                            printCount = printCount + 1
                            xlSheet = Nothing
                        End If
                    End If

                    ' Progress advances for every item, printed or not.
                    COMMONMDL.barDisp("入出庫台帳", cnt, zaikoArrayList.Count)
                Next
            End With

            For Each xlSheet1 As Object In xlAP.Worksheets
                ' Removes leftover default sheets. Count is rechecked on each pass, so the
                ' workbook always keeps at least one sheet, even when nothing was printed.
                If VB.Left(xlSheet1.Name, 5) = "Sheet" AndAlso xlAP.Worksheets.Count > 1 Then
                    xlSheet1.Delete()
                End If
            Next xlSheet1
            COMMONMDL.barDisp(Nothing, 0, 0, "入出庫台帳")
            Cursor.Current = Cursors.Default
            xlAP.Worksheets(1).Select()
            ' Once Excel is visible, Finally only releases the reference and leaves the workbook
            ' open for the user.
            xlAP.Visible = True
            Return True
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace, and Finally still quits the hidden
            ' Excel.
            Throw
        Finally
            ' A hidden Excel is quit; otherwise only the COM reference is released, so the
            ' visible Excel stays open. GC.Collect
            ' frees the wrappers created by the chained Workbooks and Worksheets calls.
            If xlAP IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(xlAP) Then
                If Not xlAP.Visible Then
                    ' Suppressing alerts stops Quit from waiting on a save prompt for the unsaved
                    ' workbook.
                    xlAP.DisplayAlerts = False
                    xlAP.Quit()
                End If
                System.Runtime.InteropServices.Marshal.ReleaseComObject(xlAP)
            End If
            xlAP = Nothing
            GC.Collect()
        End Try

    End Function

End Class
