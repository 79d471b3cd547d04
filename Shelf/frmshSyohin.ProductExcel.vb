' Builds a product ledger workbook in Excel through late-bound COM automation, with one worksheet
' per entry of the passed list. Product names come from the FT10 rows whose FT10010 is '1', looked
' up by code for each detail row. For each entry, xyLafSyPrt and then xyLafSet must both succeed
' before a sheet is made; the sheet's rows are then read from FT47ArrayList, and its last element
' is written as the total line. Formatting, the header and page setup are handed to xyLafFormat,
' xyLafSyHeader and printSetup. Excel is shown only when at least one sheet was produced.
Partial Public Class frmshSyohin
    Inherits System.Windows.Forms.Form

    '
    'ﾒﾝﾊﾞ
    '


    Private Function xyLafSyExcel(ByRef FS30ArrayList As System.Collections.ArrayList) As Boolean

        Dim intPrgCnt As Integer        'CNT

        Dim xlApp, xlWrk As Object      'ｴｸｾﾙｱﾌﾟﾘｹｰｼｮﾝ
        Dim vCell As Object

        ' Last worksheet row written; data starts on row 4, leaving rows 1 to 3 above it.
        Dim dblRow As Long      '行No
        Dim xyRow As Long
        Dim xyMark As Boolean
        ' Count of sheets finished so far; since sheets are 1-based and each new one is added
        ' after the last finished one, the sheet being filled is xyWside + 1.
        Dim xyWside As Integer
        Dim xyTotSu As Long

        ' Starting from a plain object rather than Nothing lets Marshal.IsComObject in Finally run
        ' without an argument error if something fails before Excel is created.
        xlApp = New Object
        xlWrk = New Object
        intPrgCnt = 0
        dblRow = 0
        xyRow = 1
        xyMark = False
        xyWside = 0
        xyTotSu = 0

        Dim xyWsu As Single

        Dim xyFT10Arr As New ArrayList
        Dim strSQL As String = Nothing

        Dim xyCpyArr As System.Collections.ArrayList

        ' Holds each FT10 row's FT10020R in the same order as xyFT10Arr, so an index found here
        ' selects the matching FT10 row.
        xyCpyArr = New System.Collections.ArrayList
        Dim xyCpyCnt As Long = 0

        Try

            Dim intCnt As Integer   'ｶｳﾝﾄ

            Dim strSQL1 As String    'SQL文３

            '販売会社ｱｸｾｽｸﾗｽ
            strSQL1 = "select * from FT10 where FT10010 = '1'"

            strSQL1 = strSQL1 & " order by FT10020"

            ' If the fetch does not succeed, the lookup list stays empty and column 2 is left
            ' blank on every detail row.
            If FETCHCLS.fetchFT10(strSQL1, xyFT10Arr) = True Then
                For intCnt = 0 To xyFT10Arr.Count - 1
                    xyCpyArr.Add(xyFT10Arr(intCnt).FT10020R)
                Next
            End If

            'ｴｸｾﾙ生成
            xlApp = CreateObject("Excel.Application")

            'ｴｸｾﾙ表示
            xlApp.Application.DisplayAlerts = False

            ' Display alerts were turned off just above so that deleting the leftover sheets later
            ' runs without a confirmation prompt.
            With xlApp

                '新規ﾌｧｲﾙを開く
                .Workbooks.Add()

                '件数分繰り返し
                For intPrgCnt = 0 To FS30ArrayList.Count - 1

                    'ｼｰﾄ枚数分繰り返し
                    If xyLafSyPrt(FS30ArrayList, intPrgCnt) = True AndAlso _
                            xyLafSet(intPrgCnt) = True Then

                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                        ' The first sheet reuses the new workbook's Sheet1, and later sheets are
                        ' inserted after the last finished one; a syCode that Excel refuses as a
                        ' sheet name raises an exception that ends the whole run.
                        If xyWside = 0 Then


                            'ｼｰﾄ作成
                            .Worksheets("Sheet1").Name = _
                                    FS30ArrayList(intPrgCnt).syCode

                        Else
                            'ｼｰﾄ追加
                            .Worksheets.Add(after:=.Worksheets(xyWside))

                            ' Worksheets.Add activates the new sheet, so ActiveSheet is the one
                            ' just inserted.
                            .ActiveSheet.Name = _
                                    FS30ArrayList(intPrgCnt).syCode

                        End If

                        '書式定義
                        If xyLafFormat(xlApp.WorkSheets(xyWside + 1)) = False Then
                            Call errProc("frmshSyohin-xyLafSyExcel", "ｼｰﾄ定義に失敗しました。")
                        Else

                            ' The row counter restarts at 3 for each sheet, so the first increment
                            ' puts data on row 4; the entry's syRuri becomes the denominator for
                            ' column 7.
                            dblRow = 3

                            xyTotSu = FS30ArrayList(intPrgCnt).syRuri

                            'ｴｸｾﾙへ転送
                            With .WorkSheets(xyWside + 1)

                                'ﾃﾞｰﾀ件数分繰り返し
                                For xyRow = 0 To FT47ArrayList.Count - 1

                                    ' dblRow is still 3 only on the first pass, so the header is
                                    ' written once per sheet and only when FT47ArrayList has at
                                    ' least one element.
                                    If dblRow = 3 Then
                                        If xyLafSyHeader(xlApp.WorkSheets(xyWside + 1), FS30ArrayList, intPrgCnt) = False Then
                                            Call errProc("frmUriSyouhin-xylafSyExcel", "ヘッダー作成に失敗しました。")
                                        End If
                                    End If

                                    dblRow = dblRow + 1

                                    '商品ｺｰﾄﾞ
                                    .Cells(dblRow, 1).NumberFormat = "@"
                                    ' Text format keeps codes such as ones with leading zeros as
                                    ' typed instead of converting them to numbers.
                                    .Cells(dblRow, 1).Value = FT47ArrayList(xyRow).xyCode

                                    ' The last element of FT47ArrayList is the total line: it gets
                                    ' a label instead of a name and leaves columns 3, 5, 8 and 9
                                    ' empty.
                                    If FT47ArrayList.Count - 1 <> xyRow Then
                                        ' IndexOf matches the code against the FT10020R values by
                                        ' Equals; -1 leaves the name cell empty.
                                        xyCpyCnt = xyCpyArr.IndexOf(FT47ArrayList(xyRow).xyCode)

                                        If xyCpyCnt <> -1 Then
                                            .Cells(dblRow, 2).Value = _
                                            xyFT10Arr(xyCpyCnt).FT10030R

                                        End If

                                    Else
                                        .Cells(dblRow, 2).Value = "◆◇　合計　◇◆"

                                    End If
                                    If FT47ArrayList.Count - 1 <> xyRow Then

                                        '発注数
                                        .Cells(dblRow, 3).Value = _
                                        Format(FT47ArrayList(xyRow).xyMsu, editSu(0))
                                    End If

                                    '修正数
                                    .Cells(dblRow, 4).Value = _
                                    Format(FT47ArrayList(xyRow).xyMuri, "#,##0")

                                    If FT47ArrayList.Count - 1 <> xyRow Then
                                        '発注数
                                        .Cells(dblRow, 5).Value = _
                                    Format(FT47ArrayList(xyRow).xyRsu, editSu(0))

                                    End If

                                    '入荷数
                                    .Cells(dblRow, 6).Value = _
                                    Format(FT47ArrayList(xyRow).xyRuri, "#,##0")

                                    ' Share of the entry total: for example, xyRuri 250 with
                                    ' syRuri 1000 gives 25.00%. A zero in either value gives 0
                                    ' instead of dividing by zero.
                                    If FT47ArrayList(xyRow).xyRuri <> 0 And xyTotSu <> 0 Then
                                        xyWsu = FT47ArrayList(xyRow).xyRuri / xyTotSu * 100

                                    Else
                                        xyWsu = 0

                                    End If

                                    '達成率①
                                    .Cells(dblRow, 7).Value = Format(xyWsu, "###0.00") & "%"

                                    If FT47ArrayList.Count - 1 <> xyRow Then

                                        ' Ratio of xyRuri to xyRsu, falling back to 0 when either
                                        ' is zero.
                                        If FT47ArrayList(xyRow).xyRuri <> 0 And _
                                                FT47ArrayList(xyRow).xyRsu <> 0 Then

                                            xyWsu = FT47ArrayList(xyRow).xyRuri / _
                                                    FT47ArrayList(xyRow).xyRsu

                                        Else
                                            xyWsu = 0

                                        End If

                                        '達成率②
                                        .Cells(dblRow, 8).Value = Format(xyWsu, "###0.00") & "%"
                                    End If

                                    If FT47ArrayList.Count - 1 <> xyRow Then

                                        '単価
                                        .Cells(dblRow, 9).Value = _
                                        Format(FT47ArrayList(xyRow).xyTanka, "###0.00")

                                    End If

                                Next

                                'ﾍｯﾀﾞｰ・ﾌｯﾀｰ・改頁・ｽﾞｰﾑ・用紙・印刷
                                If printSetup(xlApp.WorkSheets(xyWside + 1), "$1:$3", dblRow, 9) = False Then
                                    Call errProc("frmshSyohin-xyLafSyExcel", "ページ設定に失敗しました。")
                                End If

                                .Cells(2, 1).Select()
                                .UsedRange.Font.Size = 10

                                ' Advanced only after a sheet is fully written, so the next
                                ' entry's sheet goes after this one.
                                xyWside = xyWside + 1

                            End With

                        End If

                    End If

                    ' Progress is reported for every entry, including entries skipped because
                    ' preparation failed.
                    Call barDisp("商品台帳", intPrgCnt, FS30ArrayList.Count)
                Next

            End With


            ' With no sheet produced, the workbook keeps its default sheets and Excel stays
            ' hidden.
            If xyWside > 0 Then
                For Each vCell In xlApp.Worksheets
                    ' Removes the default sheets left from Workbooks.Add, matched by the first
                    ' five characters of the name.
                    If Strings.Left(vCell.Name, 5) = "Sheet" Then
                        vCell.Delete()
                    End If
                Next

                Call barDisp(Nothing, 0, 0, "商品台帳")

                ' Alerts go back on, the first sheet is selected and Excel is made visible,
                ' leaving the workbook unsaved for the user.
                xlApp.Application.DisplayAlerts = True
                xlApp.Worksheets(1).Select()
                xlApp.Visible = True

            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Return True

        Catch ex As Exception
            ' Errors are rethrown unchanged to the caller, and the cleanup in Finally still runs.
            Throw
        Finally
            ' Only the managed reference is released; Excel is not quit here, so a shown workbook
            ' stays open.
            If System.Runtime.InteropServices.Marshal.IsComObject(xlApp) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            xlApp = Nothing
            ' Forcing a collection lets the other runtime wrappers created by the late-bound
            ' calls, such as those for workbooks and cells, be finalized and release their COM
            ' references.
            System.GC.Collect()
        End Try

    End Function

End Class
