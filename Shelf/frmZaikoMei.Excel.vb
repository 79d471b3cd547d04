' Builds an in/out stock ledger as an Excel workbook, driven through late-bound COM, with one
' worksheet for each item in the list passed in. zaikoMeiExcel first resolves the reporting period
' and checks that FZ50 holds rows for it. It then loads the bunrui and syukei tables that supply
' the text for column 4. For each item that daiPrint accepts, it queries that item's FZ50 rows,
' defines and heads a sheet, and writes one row per record with a running balance. Each sheet ends
' with a carry-forward row priced by zaikoTanka. Leftover default sheets are then deleted and
' Excel is handed to the user visible, while any exception quits Excel and is rethrown.
Partial Public Class frmZaikoMei
    Inherits System.Windows.Forms.Form

#Region "在庫台帳（Excel）"

    ' 在庫台帳（本廠） Microsoft Excelブック
    Private Function zaikoMeiExcel(ByVal inpDate As String, ByRef zaikoArrayList As ArrayList) As Boolean
        Dim tmpOK As Boolean
        Dim bunrui As ArrayList
        Dim syukei As ArrayList
        Dim syrec As fromToDate
        Dim XlsapmaxData As ArrayList
        Dim sheetData As Integer
        Dim sheetTotal As Integer
        Dim recData As Long
        Dim excelDate As Long
        Dim maxRowData As Long
        Dim zenyoshu As Long
        ' Starts as a plain Object rather than Nothing, so the IsComObject checks in Catch and
        ' Finally skip Quit and ReleaseComObject when the failure happens before CreateObject
        ' runs.
        Dim excelApp As Object = New Object()
        Dim pushDataSuu As Integer
        Dim zaikoSheet1 As Integer
        Dim pushDataMoto As Single
        Dim tmpTanka As Single
        Dim zenKubun As String
        Dim bunruiName As String
        Dim preObj As Object
        Dim decRange As Object
        Dim tempChar As String = Nothing

        XlsapmaxData = New ArrayList()
        sheetData = 0
        recData = 0
        pushDataMoto = 0
        zenyoshu = 0
        pushDataSuu = 0
        excelDate = 0
        syrec = Nothing
        zaikoSheet1 = 0
        maxRowData = 0
        zenKubun = Nothing
        tmpTanka = 0
        sheetTotal = 0
        bunrui = New ArrayList()
        syukei = New ArrayList()
        bunruiName = Nothing

        Try
            Dim toriOK As Boolean
            Dim codeIdx As Long
            Dim bunruiCode As ArrayList
            Dim syukeiCode As ArrayList
            Dim syukeiIdx As Long
            Dim bunruiIdx As Long
            Dim wkSheet As Object

            'FZ50から表示に必要なデータを取得
            If Not fromToSet(inpDate, syrec) Then
                errProc("frmZaikoMei-zaikoMeiExcel", "印刷期間の取得に失敗しました。")
            Else

                '名称取得パラメタセット
                If FETCHCLS.chkSyName() Then
                    sheetTotal = 1
                ElseIf FETCHCLS.chkSyCode() Then
                    sheetTotal = 2
                End If

                ' This existence query uses the same period and FZ50060 exclusion as the per-item
                ' query below, so Excel is started only when at least one row can be printed.
                tempChar = "select * from FZ50 where FZ50040 between "
                tempChar += "'" & syrec.startDay & "'"
                tempChar += " and '" & syrec.endDay & "'"
                tempChar += " and FZ50060 <> " & 99
                If Not chkAll.Checked And opCode.Checked Then   '全選択？（全選択の場合、ALL分類含め表示。それ以外は全分類ソート条件に含めない）
                    ' The range bounds are the first 13 characters of each combo's text, trimmed,
                    ' with single quotes doubled so they stay inside the SQL literal.
                    tempChar += " and FZ50120 between '" & Replace(Trim(Strings.Left(cmbStart.Text, 13)), "'", "''") & "'"
                    tempChar += " and '" & Replace(Trim(Strings.Left(cmbEnd.Text, 13)), "'", "''") & "'"
                End If

                If FETCHCLS.existCheck(tempChar) Then

                    toriOK = toriDataSet(bunrui, syukei)

                    ' The code lists run parallel to bunrui and syukei by index, so IndexOf on a
                    ' code gives the position of the matching entry whose FT10030R supplies the
                    ' text for column 4.
                    bunruiCode = New ArrayList()
                    syukeiCode = New ArrayList()
                    codeIdx = 0
                    If bunrui.Count <> 0 Then
                        For codeIdx = 0 To bunrui.Count - 1
                            bunruiCode.Add(bunrui(codeIdx).FT10020R)
                        Next
                    End If
                    If syukei.Count <> 0 Then
                        For codeIdx = 0 To syukei.Count - 1
                            syukeiCode.Add(syukei(codeIdx).FT10020R)
                        Next
                    End If

                    'Excel起動
                    excelApp = CreateObject("Excel.Application", "")

                    With excelApp
                        '新規ブック作成（作成されたブックは、常に最初のシートがアクティブになっています）
                        .Workbooks.Add()

                        '印刷用データ取得
                        For sheetData = 0 To zaikoArrayList.Count - 1

                            '帳表上ヘッダー用日付データセット
                            tempChar = Nothing
                            ' Repeats the period filter and adds this item's code. The sort order
                            ' matters because the running balance is accumulated in row order, and
                            ' the grouping test for columns 1 and 2 compares each row with the
                            ' previous one.
                            tempChar = "select * from FZ50 where FZ50040 between '"
                            tempChar += syrec.startDay & "'"
                            tempChar += " and '" & syrec.endDay & "'"
                            tempChar &= " and FZ50120 = '" & zaikoArrayList(sheetData).zaiCode & "'"
                            tempChar += " and FZ50060 <> " & 99

                            tempChar += " order by FZ50040,FZ50010 DESC,FZ50050,FZ50060"

                            ' daiPrint decides whether this item gets a sheet. Items it rejects,
                            ' or whose fetch returns False, leave zaikoSheet1 unchanged, so no
                            ' sheet is created for them.
                            If daiPrint(zaikoArrayList, sheetData) Then
                                If FETCHCLS.fetchMei(tempChar, XlsapmaxData) Then

                                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                                    ' zaikoSheet1 counts finished sheets. The first item renames
                                    ' the new book's Sheet1, and later items add a sheet after the
                                    ' last finished one. Because Worksheets.Add activates the new
                                    ' sheet, ActiveSheet refers to it and its index is zaikoSheet1
                                    ' + 1.
                                    If zaikoSheet1 = 0 Then
                                        If sheetTotal = 1 Then
                                            .Worksheets("Sheet1").Name = zaikoArrayList(sheetData).zaiName
                                        ElseIf sheetTotal = 2 Then
                                            .Worksheets("Sheet1").Name = zaikoArrayList(sheetData).zaiCode
                                        End If

                                    Else

                                        .Worksheets.Add(after:=.Worksheets(zaikoSheet1))
                                        If sheetTotal = 1 Then
                                            .ActiveSheet.Name = zaikoArrayList(sheetData).zaiName
                                        ElseIf sheetTotal = 2 Then
                                            .ActiveSheet.Name = zaikoArrayList(sheetData).zaiCode
                                        End If

                                    End If

                                    'シート定義 FZ50ｶｰﾄﾞ
                                    If Not sheetDefine(excelApp.WorkSheets(zaikoSheet1 + 1)) Then
                                        errProc("frmZaikoMei-zaikoMeiExcel", "ｼｰﾄ定義に失敗しました。")
                                    Else
                                        ' excelDate is the row cursor. Starting at 4 means the
                                        ' first detail row lands on row 5, below rows 1 to 3,
                                        ' which printSetup later repeats as print titles.
                                        excelDate = 4

                                        ' The running balance opens at zaiTasu + zaiKuri. hedFunc
                                        ' receives it rounded to Long by CLng.
                                        pushDataMoto = zaikoArrayList(sheetData).zaiTasu + zaikoArrayList(sheetData).zaiKuri
                                        maxRowData = 0
                                        preObj = .WorkSheets(zaikoSheet1 + 1)
                                        For recData = 0 To XlsapmaxData.Count - 1
                                            ' This is true only before the first increment, so the
                                            ' heading is written once per sheet, on the first
                                            ' record.
                                            If excelDate = 4 Then
                                                '見出しセット
                                                '入出庫台帳
                                                If Not hedFunc(excelApp.WorkSheets(zaikoSheet1 + 1), zaikoArrayList, sheetData, CLng(pushDataMoto)) Then
                                                    errProc("frmZaikoMei-zaikoMeiExcel", "見出し作成に失敗しました。")
                                                End If

                                            End If

                                            excelDate += 1
                                            ' Columns 1 and 2 are filled only when FZ50020R or
                                            ' FZ50050R differs from the previous row, so
                                            ' consecutive records sharing both values show them
                                            ' once. maxRowData is reset to 0 for each sheet.
                                            If zenKubun <> XlsapmaxData(recData).FZ50020R Or maxRowData <> XlsapmaxData(recData).FZ50050R Then
                                                preObj.Cells(excelDate, 1).Value = XlsapmaxData(recData).FZ50030R
                                                preObj.Cells(excelDate, 2).Value = XlsapmaxData(recData).FZ50050R
                                                maxRowData = XlsapmaxData(recData).FZ50050R
                                                zenKubun = XlsapmaxData(recData).FZ50020R
                                            End If
                                            preObj.Cells(excelDate, 3).Value = kName(XlsapmaxData(recData).FZ50010R, XlsapmaxData(recData).FZ50020R)

                                            '---------------------------------------
                                            '品番
                                            '---------------------------------------
                                            If XlsapmaxData(recData).FZ50070R <> " " Then
                                                bunruiName = Nothing
                                                ' Type "5" rows look their code up in the syukei
                                                ' table, and all other types use bunrui.
                                                If XlsapmaxData(recData).FZ50010R = "5" Then
                                                    syukeiIdx = syukeiCode.IndexOf(XlsapmaxData(recData).FZ50070R)
                                                    If syukeiIdx <> -1 Then
                                                        bunruiName = syukei(syukeiIdx).FT10030R
                                                    End If
                                                Else
                                                    bunruiIdx = bunruiCode.IndexOf(XlsapmaxData(recData).FZ50070R)
                                                    If bunruiIdx <> -1 Then
                                                        bunruiName = bunrui(bunruiIdx).FT10030R
                                                    End If
                                                End If
                                                preObj.Cells(excelDate, 4).Value = bunruiName
                                            End If

                                            Select Case XlsapmaxData(recData).FZ50010R
                                                '入庫
                                                Case "3"

                                                    ' The quantity is signed by cmpMark. For example,
                                                    ' with a sign of -1 and FZ50180R of 20, column 5
                                                    ' shows -20 in red (ColorIndex 3) and the balance
                                                    ' falls by 20. Any other sign is shown in black
                                                    ' (ColorIndex 1).
                                                    preObj.Cells(excelDate, 5).Value = Format(cmpMark(XlsapmaxData(recData).FZ50010R, XlsapmaxData(recData).FZ50020R) * XlsapmaxData(recData).FZ50180R, editSu(0))
                                                    If cmpMark(XlsapmaxData(recData).FZ50010R, XlsapmaxData(recData).FZ50020R) = -1 Then
                                                        preObj.Range(preObj.Cells(excelDate, 5), preObj.Cells(excelDate, 5)).Font.ColorIndex = 3
                                                    Else
                                                        preObj.Range(preObj.Cells(excelDate, 5), preObj.Cells(excelDate, 5)).Font.ColorIndex = 1
                                                    End If

                                                    pushDataMoto += cmpMark(XlsapmaxData(recData).FZ50010R, XlsapmaxData(recData).FZ50020R) * XlsapmaxData(recData).FZ50180R

                                                    '出庫
                                                Case "5"

                                                    ' Sub-type "1" goes to column 5 and adds to the
                                                    ' balance, and "2" goes to column 6 and subtracts.
                                                    ' For example, a balance of 100 with a "2" row of 30
                                                    ' leaves 70 in column 7. Any other sub-type, or any
                                                    ' type besides "3" and "5", writes no quantity and
                                                    ' leaves the balance unchanged.
                                                    Select Case XlsapmaxData(recData).FZ50020R
                                                        Case "1"
                                                            preObj.Cells(excelDate, 5).Value = Format(XlsapmaxData(recData).FZ50180R, editSu(0))
                                                            pushDataMoto += XlsapmaxData(recData).FZ50180R
                                                        Case "2"
                                                            preObj.Cells(excelDate, 6).Value = Format(XlsapmaxData(recData).FZ50180R, editSu(0))
                                                            pushDataMoto -= XlsapmaxData(recData).FZ50180R
                                                    End Select
                                            End Select

                                            ' Every row shows the balance after that row in column
                                            ' 7, and FZ50230R in column 8.
                                            preObj.Cells(excelDate, 7).Value = Format(pushDataMoto, editSu(0))

                                            preObj.Cells(excelDate, 8).Value = XlsapmaxData(recData).FZ50230R

                                        Next

                                        ' The top and bottom edges close off the detail rows
                                        ' above the carry-forward line.
                                        excelDate += 1
                                        decRange = preObj.Range(preObj.Cells(excelDate, 1), preObj.Cells(excelDate, 8))
                                        decRange.Borders(xlEdgeTop).LineStyle = xlContinuous
                                        decRange.Borders(xlEdgeBottom).LineStyle = xlContinuous
                                        decRange = Nothing

                                        '次月繰越金額・在庫金額取得 FZ50
                                        tmpOK = FETCHCLS.FZ60TG(inpDate, zaikoArrayList)
                                        tmpTanka = zaikoTanka(sheetData, zaikoArrayList)

                                        ' The carry-forward row repeats the final running balance
                                        ' in column 7, and its label shows the unit price to two
                                        ' decimals.
                                        preObj.Cells(excelDate, 4).Value = "【次月繰越】(評価単価:" & Format(tmpTanka, "#####0.00") & ")"
                                        preObj.Cells(excelDate, 7).Value = Format(pushDataMoto, editSu(0))
                                        ' cmpDec combines the balance and the unit price into the
                                        ' stock amount. The cell is set to text format first so
                                        ' the bracketed string is kept exactly as built. The
                                        ' amount is right-aligned in 13 characters with thousands
                                        ' separators, so 1234567 is padded with four spaces before
                                        ' "1,234,567".
                                        zenyoshu = cmpDec(pushDataMoto, tmpTanka)
                                        preObj.Cells(excelDate, 8).NumberFormat = "@"
                                        preObj.Cells(excelDate, 8).Value = "(在庫金額;" & String.Format("{0,13:#,##0}", zenyoshu) & ")"

                                        ' "$1:$3" makes the three heading rows repeat on every
                                        ' printed page.
                                        If Not printSetup(excelApp.WorkSheets(zaikoSheet1 + 1), "$1:$3", CLng(0), CLng(0)) Then
                                            errProc("frmZaikoMei-zaikoMeiExcel", "ﾍﾟｰｼﾞ設定に失敗しました。")
                                        End If

                                        ' This is applied after all writes so that it covers every
                                        ' cell used on the sheet, heading included.
                                        preObj.UsedRange.Font.Size = 10

                                        ' The counter advances only after a sheet is completed,
                                        ' which keeps zaikoSheet1 + 1 pointing at the next new
                                        ' sheet.
                                        zaikoSheet1 += 1

                                        preObj = Nothing

                                    End If

                                End If
                            End If

                            ' The progress bar advances for every item, including those skipped by
                            ' daiPrint.
                            barDisp("入出庫台帳", sheetData, zaikoArrayList.Count, Nothing)

                        Next
                    End With

                    ' Removes every sheet whose name begins with "Sheet", keeping at least one
                    ' sheet in the book: the unused defaults, any sheet left unnamed because
                    ' neither naming mode was set, and also a ledger sheet whose item name or
                    ' code starts with "Sheet".
                    For Each wkSheet In excelApp.Worksheets
                        If Strings.Left(wkSheet.Name, 5) = "Sheet" AndAlso excelApp.Worksheets.Count > 1 Then
                            wkSheet.Delete()
                        End If
                    Next

                    ' This call closes the progress display. The cursor is restored only here,
                    ' after all sheets are written.
                    barDisp(Nothing, 0, 0, "入出庫台帳")
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                    '最初に開くシートを設定する
                    excelApp.Worksheets(1).Select()
                    excelApp.Visible = True

                End If
            End If

            zaikoMeiExcel = True

        Catch excepExcel As Exception
            If excelApp IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(excelApp) Then
                Try
                    ' DisplayAlerts is turned off so Quit does not stop at a save prompt for the
                    ' half-built book. Errors from quitting are swallowed so the original
                    ' exception is the one rethrown.
                    excelApp.DisplayAlerts = False
                    excelApp.Quit()
                Catch
                End Try
            End If
            Throw
        Finally
            If excelApp IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(excelApp) Then
                ' Releases the runtime wrapper for the Excel application. GC.Collect then lets the
                ' wrappers still held for sheets and ranges be finalized, so no stray references
                ' to Excel remain in this process.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(excelApp)
            End If
            excelApp = Nothing
            GC.Collect()
        End Try
    End Function
#End Region

End Class
