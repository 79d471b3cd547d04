' Builds the product purchase report as a new Excel workbook by late-bound COM automation, which
' is why Option Strict is off. The supplier master is read first, and a parallel list of its codes
' serves as a lookup index into the fetched records. Then the title and column headers are
' written, one row per record with a non-zero monthly amount, and a closing total row. Excel is
' made visible to the user, and the Finally block releases this process's COM reference whether or
' not an exception was thrown.
Option Strict Off
Option Explicit On
Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form

#Region "商品仕入日報作成処理"
    ''' <summary>
    ''' 商品仕入日報作成処理
    ''' </summary>
    ''' <param name="npView">表示対象レコードコレクション</param>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function NpSyShiExcel(ByRef npView As ArrayList) As Boolean

        '-------------------------------------------------------------------------------
        '   変数宣言
        '-------------------------------------------------------------------------------
        Dim excel As New Object
        ' Holds the FS30010R codes in the same order as oFS30, so that an index found here also
        ' addresses the matching oFS30 record.
        Dim oBookS As New ArrayList
        Dim oFS30 As New ArrayList
        Dim sFS30 As String
        Dim Idx As Integer
        Dim FS30Row As Long
        Dim NyuKinSubTotal As Long : Dim ShuKinSubTotal As Long
        Dim ToukaiKin As Single : Dim ToutouKin As Single
        Dim ExcelRow As Integer = 0

        FS30Row = 0
        NyuKinSubTotal = 0 : ShuKinSubTotal = 0
        ToukaiKin = 0 : ToutouKin = 0

        Try
            '仕入先ﾏｽﾀｰを取得
            sFS30 = "select * from FS30 order by FS30010"
            ' If the fetch fails, oBookS stays empty, every IndexOf later returns -1, and the name
            ' column is left blank.
            If fetchFS30(sFS30, oFS30) = True Then
                For Idx = 0 To oFS30.Count - 1
                    oBookS.Add(oFS30(Idx).FS30010R)
                Next Idx
            End If

            Cursor.Current = Cursors.WaitCursor

            'Excelｵｰﾌﾟﾝ
            excel = CreateObject("Excel.Application")

            With excel
                .Workbooks.Add()
                Dim sheet1 As Object = .Worksheets("Sheet1")
                sheet1.Select()

                'Excelヘッダー設定
                If Not NpSyShiFormat(excel.Worksheets("Sheet1")) Then
                    errProc("frmNpShiire-NpShiExcel", "ｼｰﾄ定義に失敗しました。")
                Else
                    'Excel見出し編集
                    sheet1.Cells(1, 1).Value = cmbNen.Text & "年" & cmbMonth.Text & "月" & cmbDay.Text & "日～" & _
                                                cmbtoDay.Text & "日迄"                          '処理年月日
                    sheet1.Cells(2, 1).Value = Today & "作成"                      '作成日
                    sheet1.Cells(1, 2).Value = "商品仕入日報"                   'タイトル

                    With sheet1.Range(sheet1.Cells(1, 2), sheet1.Cells(1, 3))
                        .MergeCells = True
                        .HorizontalAlignment = xlCenter '中央寄せ
                    End With

                    'データ部
                    sheet1.Cells(3, 1).Value = "コード"
                    sheet1.Cells(3, 2).Value = "商品名"
                    sheet1.Cells(3, 3).Value = "日報"
                    sheet1.Cells(3, 4).Value = "月報"

                    With sheet1.Range(sheet1.Cells(3, 1), sheet1.Cells(3, 4))
                        .HorizontalAlignment = xlCenter '中央寄せ
                        .Borders(xlEdgeTop).LineStyle = xlContinuous
                        .Borders(xlEdgeBottom).LineStyle = xlContinuous
                    End With

                    ' Rows 1 to 3 hold the title and headers, so data starts at row 4.
                    ExcelRow = 4

                    'データ部分
                    For Idx = 0 To npView.Count - 1
                        ' Only records with a code and a non-zero monthly amount are printed and
                        ' added to the totals; a record with a daily amount but zero monthly
                        ' amount is skipped entirely.
                        If npView(Idx).viewCode <> vbNullString Then
                            If npView(Idx).viewmKin <> 0 Then '月報版 ２０１４．０５．１４ 修正
                                '仕入先ｺｰﾄﾞを出力
                                sheet1.Cells(ExcelRow, 1).NumberFormat = "@"
                                ' The text format is set before the value so that a code with
                                ' leading zeros is kept as typed rather than turned into a number.
                                sheet1.Cells(ExcelRow, 1).Value = npView(Idx).viewCode
                                '仕入先名を出力
                                FS30Row = oBookS.IndexOf(npView(Idx).viewCode)
                                If FS30Row <> -1 Then
                                    sheet1.Cells(ExcelRow, 2).Value = oFS30(CInt(FS30Row)).FS30030R
                                End If

                                ' Amounts are written as formatted strings, for example 1234567
                                ' becomes "1,234,567" and 0 becomes "0".
                                sheet1.Cells(ExcelRow, 3).Value = Format(npView(Idx).viewdKin, "###,##0")
                                sheet1.Cells(ExcelRow, 4).Value = Format(npView(Idx).viewmKin, "###,##0")
                                ' Steps by two, leaving a blank row after each record: records go
                                ' to rows 4, 6, 8, so after three records the total lands on row
                                ' 10.
                                ExcelRow = ExcelRow + 2

                                '合計
                                NyuKinSubTotal = NyuKinSubTotal + npView(Idx).viewdKin : ShuKinSubTotal = ShuKinSubTotal + npView(Idx).viewmKin
                            End If
                        End If
                        '進捗表示
                        barDisp("商品仕入日報", Idx, npView.Count - 1)
                    Next Idx

                    'データ部罫線引き
                    sheet1.Range(sheet1.Cells(ExcelRow, 2), sheet1.Cells(ExcelRow, 2)).HorizontalAlignment = xlCenter
                    ' The total row is the row after the last blank row, so its top border
                    ' separates it from the data.
                    sheet1.Range(sheet1.Cells(ExcelRow, 1), sheet1.Cells(ExcelRow, 4)).Borders(xlEdgeTop).LineStyle = xlContinuous

                    sheet1.Cells(ExcelRow, 2).Value = "◆◇　合計　◇◆"
                    sheet1.Cells(ExcelRow, 3).Value = Format(NyuKinSubTotal, "###,##0")
                    sheet1.Cells(ExcelRow, 4).Value = Format(ShuKinSubTotal, "###,##0")

                    sheet1.Range(sheet1.Cells(ExcelRow, 1), sheet1.Cells(ExcelRow, 4)).Borders(xlEdgeBottom).LineStyle = xlContinuous

                    '改ぺージプレビューにする
                    If Not printSetup(excel.Worksheets("Sheet1"), "$1:$3") Then
                        errProc("frmNpShiire-NyuBunExcel", "ﾍﾟｰｼﾞ設定に失敗しました。")
                    End If

                    sheet1.UsedRange.Font.Size = 10

                    ' Leaves the cursor on the first data cell when the workbook is shown.
                    sheet1.Cells(4, 1).Select()
                    '進捗表示
                    barDisp(Nothing, 0, 0, "商品仕入日報")
                End If

                sheet1 = Nothing
                Cursor.Current = Cursors.Default

                'Excel表示
                .Visible = True
            End With
            ' Returns True whenever no exception occurs; any exception is rethrown unchanged to
            ' the caller.
            Return True

            'エラー時処理
        Catch oExcept As Exception

            Throw

        Finally
            ' The IsComObject check is needed because excel starts as a plain Object and stays one
            ' if CreateObject throws; releasing only drops this reference, so the visible Excel
            ' window stays open.
            If System.Runtime.InteropServices.Marshal.IsComObject(excel) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(excel)
            excel = Nothing
            GC.Collect()
        End Try

    End Function
#End Region

End Class
