' Builds a sales sheet in a new Excel workbook from a list of item and summary records, driving
' Excel through late-bound COM. syExcel first gathers category totals with bunKeiAdd, then has
' syFormat and syHeader lay out Sheet1, writes one row per record from row 4, and finally applies
' page setup and font size. The last record in the list is read as the grand total, so it must
' come last. Rows that have a code get quantities, their share of the category's sales and an
' average price; rows without a code get their share of the grand total instead.
Option Strict Off
Option Explicit On

Partial Public Class frmshSyohin
    Inherits System.Windows.Forms.Form

#Region "excel出力"

#Region "syExcel"
    ''************************************************************************************
    ''機能      : EXCELの描画用サブルーチン
    ''パラメータ: FS30ArrayRecord                - AXでフレキシグリッドに設定したﾃﾞｰﾀ
    ''戻り値    : True:描画成功、 False:描画失敗
    ''機能説明  :
    ''備考      :
    ''************************************************************************************
    Private Function syExcel(ByRef FS30ArrayList As ArrayList) As Boolean
        Dim xlsObj As New Object()                     'excle Obj
        Dim xlsBook, xlsSheet As Object               'book,sheet
        Dim icount As Long '配列数
        ' Holds the column 7 percentage first, and is then reused for the column 8 sales-per-unit
        ' figure.
        Dim crkRsu As Single  '在庫率
        Dim halfRuri As Single '半年売上
        Dim no As Integer
        Dim xlsrow As Long    '行番号(縦)
        Dim areaRuri As Long
        Dim alldRuri As Long

        no = 0
        xlsrow = 0
        areaRuri = 0
        halfRuri = 0
        alldRuri = 0

        ' An empty list gives -1 here, so the Item(icount) reads below throw and the Catch block
        ' quits Excel.
        icount = FS30ArrayList.Count - 1

        Dim bunCode As New ArrayList
        ' Runs parallel to bunCode: code(k) is bunCode(k).bunCd, so IndexOf on a category code
        ' gives the position of its total in bunCode.
        Dim code As New ArrayList
        Dim postion1 As Long = 0

        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' If bunKeiAdd returns False, code stays empty and every row with a code gets 0% in
            ' column 7.
            If (bunKeiAdd(FS30ArrayList, bunCode) = True) Then
                Dim i As Integer
                For i = 0 To bunCode.Count - 1
                    code.Add(bunCode(i).bunCd)
                Next
            End If

            '1.エクセルオブジェクトのインスタンス
            xlsObj = CreateObject("Excel.Application")

            'UPGRADE_WARNING: オブジェクト xlsBook の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.' をクリックしてください。
            xlsBook = xlsObj
            xlsBook.Workbooks.Add()               'WorkBook追加

            'UPGRADE_WARNING: オブジェクト xlsSheet の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.' をクリックしてください。
            xlsSheet = xlsBook.Worksheets("Sheet1")     'Sheet取得
            xlsSheet.Select()

            '用紙の設定
            If syFormat(xlsObj.Worksheets("Sheet1")) = False Then
                ' When the sheet layout fails, the error is reported, but the workbook is still
                ' shown and True is returned.
                Call errProc("frmshSyohin-syExcel", "ｼｰﾄ定義に失敗しました。")
            Else

                '見出しの設定
                If syHeader(xlsObj.Worksheets("Sheet1")) = False Then
                    Call errProc("frmshSyohin-syExcel", "見出し作成に失敗しました。")
                Else

                    ' Rows 1 and 2 are later set as repeated print titles, and data rows start at
                    ' row 4.
                    xlsrow = 4

                    '全体
                    areaRuri = FS30ArrayList.Item(icount).syRuri
                    ' areaRuri, the last record's syRuri, is the denominator for the percentages
                    ' of rows that have no code.
                    alldRuri = FS30ArrayList.Item(icount).syRara

                    For no = 0 To FS30ArrayList.Count - 1

                        ''コード
                        xlsSheet.Cells(xlsrow, 1).NumberFormat = "@"
                        ' Text format keeps codes such as those with leading zeros exactly as
                        ' given, instead of letting Excel convert them to numbers.
                        xlsSheet.Cells(xlsrow, 1).Value = FS30ArrayList.Item(no).syCode
                        ''名前
                        xlsSheet.Cells(xlsrow, 2).Value = FS30ArrayList.Item(no).syName
                        ' Quantity columns 3 and 5 are filled only for rows with a code and stay
                        ' blank on summary rows.
                        If FS30ArrayList.Item(no).syCode <> vbNullString Then
                            xlsSheet.Cells(xlsrow, 3).Value = Format(FS30ArrayList.Item(no).syMsu, editSu(0))
                        End If

                        ''全体･売上
                        xlsSheet.Cells(xlsrow, 4).Value = Format(FS30ArrayList.Item(no).syMuri, "###,##0")
                        '完全一致名
                        If FS30ArrayList.Item(no).syCode <> vbNullString Then
                            xlsSheet.Cells(xlsrow, 5).Value = Format(FS30ArrayList.Item(no).syRsu, editSu(0))
                        End If
                        xlsSheet.Cells(xlsrow, 6).Value = Format(FS30ArrayList.Item(no).syRuri, "###,##0")
                        If FS30ArrayList.Item(no).syCode <> vbNullString Then
                            ' Finds the record's category total; -1 means no matching category,
                            ' which gives 0%.
                            postion1 = code.IndexOf(FS30ArrayList.Item(no).syBunCode)
                            If (postion1 <> -1) Then
                                If FS30ArrayList.Item(no).syRuri <> 0 _
                        And bunCode.Item(postion1).bunRuri <> 0 Then
                                    ' For example, syRuri 250 in a category whose bunRuri is 1000
                                    ' gives 25.00%. A zero on either side gives 0 instead of a
                                    ' division by zero.
                                    crkRsu = FS30ArrayList.Item(no).syRuri / bunCode.Item(postion1).bunRuri * 100
                                Else
                                    crkRsu = 0
                                End If
                            Else
                                crkRsu = 0
                            End If
                        Else
                            If FS30ArrayList.Item(no).syRuri <> 0 _
                          And areaRuri <> 0 Then
                                ' Summary rows show their share of the grand total, e.g. 500 out
                                ' of 2000 gives 25.00%, and the last row itself shows 100.00% when
                                ' it is nonzero.
                                crkRsu = FS30ArrayList.Item(no).syRuri / areaRuri * 100
                            Else
                                crkRsu = 0
                            End If
                        End If
                        xlsSheet.Cells(xlsrow, 7).Value = Format(crkRsu, "###0.00") & "%"

                        If FS30ArrayList.Item(no).syCode <> vbNullString Then
                            If FS30ArrayList.Item(no).syRuri <> 0 _
                            And FS30ArrayList.Item(no).syRsu <> 0 Then
                                ' Sales per unit, e.g. 1200 over syRsu 40 gives 30.00; a zero
                                ' count shows 0.00.
                                crkRsu = FS30ArrayList.Item(no).syRuri / FS30ArrayList.Item(no).syRsu
                            Else
                                crkRsu = 0
                            End If
                            xlsSheet.Cells(xlsrow, 8).Value = Format(crkRsu, "###0.00")
                        End If

                        ' Only the final row, the grand total, is ruled above and below.
                        If no = FS30ArrayList.Count - 1 Then
                            With xlsSheet.Range(xlsSheet.Cells(xlsrow, 1), xlsSheet.Cells(xlsrow, 8))
                                .Borders(xlEdgeTop).LineStyle = xlContinuous
                                .Borders(xlEdgeBottom).LineStyle = xlContinuous
                            End With
                        End If

                        xlsrow = xlsrow + 1
                        ' Reports progress as the current row index against the record count.
                        Call barDisp("商品仕入管理表", no, FS30ArrayList.Count, Nothing)
                    Next
                    'UPGRADE_WARNING: オブジェクト xlsObj.Worksheets("Sheet1") の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.' をクリックしてください。
                    If printSetup(xlsObj.Worksheets("Sheet1"), "$1:$2", 0, 0) = False Then
                        Call errProc("frmshSyohin-syExcel", "ﾍﾟｰｼﾞ設定に失敗しました。")
                    End If
                    ''ﾌｫﾝﾄ設定
                    xlsSheet.UsedRange.Font.Size = 10

                    ' Leaves A3 selected, so that cell is active when the workbook appears.
                    xlsSheet.Cells(3, 1).Select()
                    Call barDisp(Nothing, 0, 0, "商品仕入管理表")
                End If
            End If

            'UPGRADE_NOTE: オブジェクト xlsSheet をガベージ コレクションできるようにするために、その既定プロパティを設定解除しました。 詳細については、'ms-help://MS.VSCC.' をクリックしてください。
            xlsSheet = Nothing
            ' Excel is made visible only after all writing, so the user sees the finished sheet.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            'UPGRADE_WARNING: オブジェクト xlsBook.Visible の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.' をクリックしてください。
            xlsBook.Visible = True

            'UPGRADE_NOTE: オブジェクト xlsBook をガベージ コレクションできるようにするために、その既定プロパティを設定解除しました。 詳細については、'ms-help://MS.VSCC.' をクリックしてください。
            xlsBook = Nothing
            syExcel = True
        Catch ex As Exception
            ' The hidden application is quit; the exception is rethrown unchanged, and Finally
            ' still releases the Excel reference.
            If System.Runtime.InteropServices.Marshal.IsComObject(xlsObj) Then
                ' Turning DisplayAlerts off keeps Quit from prompting to save the new, unsaved
                ' workbook.
                xlsObj.DisplayAlerts = False
                xlsObj.Quit()
            End If
            Throw
        Finally
            'プロセスの強制終了を外した
            If System.Runtime.InteropServices.Marshal.IsComObject(xlsObj) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsObj) 'リリース
            'UPGRADE_NOTE: オブジェクト xlsObj をガベージ コレクションできるようにするために、その既定プロパティを設定解除しました。 詳細については、'ms-help://MS.VSCC.' をクリックしてください。
            xlsObj = Nothing
            ' Forces a collection so the COM wrappers created by the chained late-bound calls,
            ' which are not released one by one, can be finalized.
            System.GC.Collect()
        End Try
    End Function
#End Region

#End Region

End Class
