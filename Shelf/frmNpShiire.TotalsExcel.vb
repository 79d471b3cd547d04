' Builds a one-sheet purchase summary in a new Excel workbook, with purchase figures on the left
' and payment figures on the right, each in a daily and a monthly column. The form's arrays
' in1Dtb/in1Mtb and in2Dtb/in2Mtb supply every number. The net balance and the payment total are
' computed first, and then all values are written to fixed cells after gkFormat prepares the
' sheet. Excel is reached by late binding on Object, which compiles only because Option Strict is
' Off. The progress dialog opened through COMMONMDL.barDisp is closed after COMMONMDL.printSetup,
' and the COM instance is released in Finally whether or not an exception escapes.
Option Strict Off
Option Explicit On

Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form

#Region "明細書エクセル出力サブルーチン　gkExcel()"
    '*********************************************************************************
    '*　処理概要　：　明細書エクセル出力サブルーチン
    '*　パラメータ：　なし
    '*　戻り値　　：　True
    '*　備考　　　：
    '*********************************************************************************
    Private Function gkExcel() As Boolean

        Dim XlsApp As Object
        Dim wINT1 As Integer

        ' Long accumulators for the left and right totals, daily and monthly, are reset to zero
        ' before the Try so the sums start from nothing.
        Dim Zandaka As Long
        Dim ZandakaM As Long
        Dim Hansltota As Long
        Dim HansltotaM As Long

        ' A plain Object is not a COM object, so if CreateObject fails the IsComObject test in
        ' Finally skips the release.
        XlsApp = New Object

        Zandaka = 0 '*** 初期化 2003/09/21 ADD
        ZandakaM = 0 '*** 初期化 2003/09/21 ADD
        Hansltota = 0 '*** 初期化 2003/09/21 ADD
        HansltotaM = 0 '*** 初期化 2003/09/21 ADD
        wINT1 = 0

        Try

            ' The net purchase balance is purchases minus returns minus discounts plus consumption
            ' tax, using indexes 0 to 3. For example, 1000 - 100 - 50 + 85 gives 935. Index 4 is
            ' not summed and is written later in the (伝票枚数) row.
            Zandaka = in1Dtb(0) - in1Dtb(1) - in1Dtb(2) + in1Dtb(3)
            ZandakaM = in1Mtb(0) - in1Mtb(1) - in1Mtb(2) + in1Mtb(3)

            ' The payment total adds indexes 0 through 7, the eight payment kinds in rows 4 to 11.
            ' Index 8 stays out because it goes to row 13.
            For wINT1 = 0 To 7
                Hansltota += in2Dtb(wINT1)
                HansltotaM += in2Mtb(wINT1)
            Next

            Cursor.Current = Cursors.WaitCursor

            'インスタンス
            XlsApp = CreateObject("Excel.Application")

            '処理中ダイアログ表示
            COMMONMDL.barDisp("伝票合計", 0, 0, Nothing)

            With XlsApp
                .Workbooks.Add()

                Dim XlsSheet As Object
                ' The sheet is looked up by the name "Sheet1" here, and the same name is used
                ' again for gkFormat and printSetup.
                XlsSheet = .Worksheets("Sheet1")
                XlsSheet.Select()

                'ｼｰﾄ定義
                If Not gkFormat(XlsApp.Worksheets("Sheet1")) Then
                    ' If gkFormat fails, the error is only reported and no data is written. The
                    ' workbook is still shown, page setup still runs, and the function still
                    ' returns True.
                    errProc("frmNpShiire-gkPrint", "ｼｰﾄ定義に失敗しました。")
                Else

                    '*--- 報告項目送り
                    '--------------------------------------------------------------------
                    Dim MergeRange As Object
                    ' In row 1, columns C and D are merged and centred for the title, while column
                    ' A takes the value from selDate.
                    MergeRange = XlsSheet.Range(XlsSheet.Cells(1, 3), XlsSheet.Cells(1, 4))
                    With MergeRange
                        .MergeCells = True
                        .HorizontalAlignment = xlCenter
                    End With

                    MergeRange = Nothing

                    XlsSheet.Cells(1, 1).Value = selDate()   'セル指定
                    XlsSheet.Cells(1, 3).Value = "伝票合計"  'セル指定

                    ' Row 2 becomes two merged headings, A to C for purchases and D to F for
                    ' payments, and is then framed with top and bottom borders across A to F.
                    MergeRange = XlsSheet.Range(XlsSheet.Cells(2, 1), XlsSheet.Cells(2, 3))
                    With MergeRange
                        .MergeCells = True
                        .HorizontalAlignment = xlCenter
                    End With
                    MergeRange = Nothing

                    XlsSheet.Cells(2, 1).Value = "仕入"

                    '**********************************************************************
                    '   仕入(D)　
                    '**********************************************************************

                    MergeRange = XlsSheet.Range(XlsSheet.Cells(2, 4), XlsSheet.Cells(2, 6)) ' ***ADD 2003/09/21
                    With MergeRange
                        .MergeCells = True
                        .HorizontalAlignment = xlCenter
                    End With
                    MergeRange = Nothing

                    MergeRange = XlsSheet.Range(XlsSheet.Cells(2, 1), XlsSheet.Cells(2, 6))
                    With MergeRange
                        ' The heading row is framed above and below.
                        .Borders(xlEdgeTop).LineStyle = xlContinuous
                        .Borders(xlEdgeBottom).LineStyle = xlContinuous
                    End With
                    MergeRange = Nothing

                    XlsSheet.Cells(2, 4).Value = "支払"

                    ' Row 3 labels the daily and monthly columns: B and C for purchases, E and F
                    ' for payments. Column D holds the payment item names below.
                    XlsSheet.Range(XlsSheet.Cells(3, 2), XlsSheet.Cells(3, 6)).HorizontalAlignment = xlCenter

                    XlsSheet.Cells(3, 2).Value = "日報"
                    XlsSheet.Cells(3, 3).Value = "月報"
                    XlsSheet.Cells(3, 5).Value = "日報"
                    XlsSheet.Cells(3, 6).Value = "月報"


                    XlsSheet.Cells(4, 1).Value = "仕入"
                    ' Each amount is passed through Format with "###,##0", so it is written as
                    ' thousands-separated text. For example, 1234567 becomes "1,234,567" and 0
                    ' stays "0".
                    XlsSheet.Cells(4, 2).Value = Format(in1Dtb(0), "###,##0") '***ADD 2003/09/21
                    XlsSheet.Cells(4, 3).Value = Format(in1Mtb(0), "###,##0")

                    XlsSheet.Cells(5, 1).Value = "返品" '***ADD 2003/09/21
                    XlsSheet.Cells(5, 2).Value = Format(in1Dtb(1), "###,##0") '***ADD 2003/09/21
                    XlsSheet.Cells(5, 3).Value = Format(in1Mtb(1), "###,##0") '***ADD 2003/09/21

                    XlsSheet.Cells(6, 1).Value = "値引"
                    XlsSheet.Cells(6, 2).Value = Format(in1Dtb(2), "###,##0") '***ADD 2003/09/21
                    XlsSheet.Cells(6, 3).Value = Format(in1Mtb(2), "###,##0") '***ADD 2003/09/21

                    ' Tax goes in row 10, which leaves rows 7 to 9 empty in columns A to C, while
                    ' the payment list on the right runs from row 4 to row 11.
                    XlsSheet.Cells(10, 1).Value = "消費税"
                    XlsSheet.Cells(10, 2).Value = Format(in1Dtb(3), "###,##0")
                    XlsSheet.Cells(10, 3).Value = Format(in1Mtb(3), "###,##0")

                    '*--- 送り
                    '--------------------------------------------------------------------
                    XlsSheet.Cells(4, 4).Value = "現金"
                    XlsSheet.Cells(4, 5).Value = Format(in2Dtb(0), "###,##0")
                    XlsSheet.Cells(4, 6).Value = Format(in2Mtb(0), "###,##0")


                    XlsSheet.Cells(5, 4).Value = "小切手"
                    XlsSheet.Cells(5, 5).Value = Format(in2Dtb(1), "###,##0")
                    XlsSheet.Cells(5, 6).Value = Format(in2Mtb(1), "###,##0")


                    XlsSheet.Cells(6, 4).Value = "振込"
                    XlsSheet.Cells(6, 5).Value = Format(in2Dtb(2), "###,##0")
                    XlsSheet.Cells(6, 6).Value = Format(in2Mtb(2), "###,##0")

                    XlsSheet.Cells(7, 4).Value = "手数料"
                    XlsSheet.Cells(7, 5).Value = Format(in2Dtb(3), "###,##0")
                    XlsSheet.Cells(7, 6).Value = Format(in2Mtb(3), "###,##0")

                    XlsSheet.Cells(8, 4).Value = "手形"
                    XlsSheet.Cells(8, 5).Value = Format(in2Dtb(4), "###,##0")
                    XlsSheet.Cells(8, 6).Value = Format(in2Mtb(4), "###,##0")

                    XlsSheet.Cells(9, 4).Value = "相殺"
                    XlsSheet.Cells(9, 5).Value = Format(in2Dtb(5), "###,##0")
                    XlsSheet.Cells(9, 6).Value = Format(in2Mtb(5), "###,##0")

                    XlsSheet.Cells(10, 4).Value = "値引"
                    XlsSheet.Cells(10, 5).Value = Format(in2Dtb(6), "###,##0")
                    XlsSheet.Cells(10, 6).Value = Format(in2Mtb(6), "###,##0")

                    XlsSheet.Cells(11, 4).Value = "調整"
                    XlsSheet.Cells(11, 5).Value = Format(in2Dtb(7), "###,##0")
                    XlsSheet.Cells(11, 6).Value = Format(in2Mtb(7), "###,##0")

                    ' A top border on row 12 across A to F separates the item rows from the
                    ' totals. Row 13 later gets a bottom border.
                    MergeRange = XlsSheet.Range(XlsSheet.Cells(12, 1), XlsSheet.Cells(12, 6))
                    With MergeRange
                        .Borders(xlEdgeTop).LineStyle = xlContinuous
                    End With
                    MergeRange = Nothing

                    XlsSheet.Cells(12, 1).Value = "【合計】"
                    ' The totals are the values computed before Excel started, not formulas over
                    ' the cells above, so editing a cell in Excel does not change them.
                    XlsSheet.Cells(12, 2).Value = Format(Zandaka, "###,##0")
                    XlsSheet.Cells(12, 3).Value = Format(ZandakaM, "###,##0")
                    XlsSheet.Cells(12, 5).Value = Format(Hansltota, "###,##0")
                    XlsSheet.Cells(12, 6).Value = Format(HansltotaM, "###,##0")

                    MergeRange = XlsSheet.Range(XlsSheet.Cells(13, 1), XlsSheet.Cells(13, 6))
                    With MergeRange
                        .Borders(xlEdgeBottom).LineStyle = xlContinuous
                    End With
                    MergeRange = Nothing

                    XlsSheet.Cells(13, 1).Value = "(伝票枚数)"
                    ' The count row uses index 4 of the purchase arrays and index 8 of the payment
                    ' arrays, which are the entries kept out of both totals.
                    XlsSheet.Cells(13, 2).Value = Format(in1Dtb(4), "###,##0")
                    XlsSheet.Cells(13, 3).Value = Format(in1Mtb(4), "###,##0")
                    XlsSheet.Cells(13, 5).Value = Format(in2Dtb(8), "###,##0")
                    XlsSheet.Cells(13, 6).Value = Format(in2Mtb(8), "###,##0")

                    ' UsedRange spans every cell written above, so one assignment sets the font
                    ' size for the whole table.
                    With XlsSheet.UsedRange.Font
                        .Size = 10
                    End With

                End If

                ' The sheet reference is dropped here. Only XlsApp is released explicitly in
                ' Finally.
                XlsSheet = Nothing
                .Visible = True
            End With

            ' The address "$1:$2" covers rows 1 and 2. A failure here is reported through errProc
            ' but does not stop the function.
            If Not COMMONMDL.printSetup(XlsApp.Worksheets("Sheet1"), "$1:$2", 0, 0) Then
                errProc("frmNpShiire-gkPrint", "ﾍﾟｰｼﾞ設定に失敗しました。")
            End If

            ' This closes the progress dialog that was opened under the same "伝票合計" caption.
            COMMONMDL.barDisp(Nothing, 0, 0, "伝票合計")

            Cursor.Current = Cursors.Default

            Return True

        Catch ex As Exception
            ' The exception is rethrown unchanged to the caller, and Finally still runs first.
            Throw
        Finally
            ' ReleaseComObject drops this side's reference without calling Quit, so the visible
            ' workbook stays open for the user. GC.Collect then lets the runtime reclaim wrappers
            ' left by the late-bound calls.
            If Runtime.InteropServices.Marshal.IsComObject(XlsApp) Then
                Runtime.InteropServices.Marshal.ReleaseComObject(XlsApp)
            End If
            XlsApp = Nothing
            GC.Collect()
        End Try

    End Function
#End Region

End Class
