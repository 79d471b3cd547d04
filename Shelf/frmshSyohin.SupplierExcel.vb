' Builds an Excel workbook through late-bound COM, with one worksheet for each entry of
' FT10ArrayList for which both xyLafTkPrt and xyLafSet return True. Before the loop it reads the
' FS30 rows ordered by FS30010 and copies their FS30010R values into a parallel list, so that each
' row's xySyCode can be looked up by index to an FS30030R value. For each qualifying entry it
' names a sheet after tkCode, formats it with xyLafFormat and adds a header with xyLafTkHeader. It
' then writes one row per FT47ArrayList item from row 4 down, treating the last item as the total
' row. Leftover sheets whose names start with "Sheet" are deleted, and Excel is shown only if at
' least one sheet was written.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmshSyohin
    Inherits System.Windows.Forms.Form
    '****************************************************************************************
    '　クラス名　　　frm??????.frm
    '
    '　機能　　　　　??????メンテ画面
    '
    '　備考　　　　　なし
    '
    '****************************************************************************************

    '************************************************************************************
    '　機能　：　エクセル出力（棚）メイン処理
    '　
    '　返り値：　True:正常終了      　False:例外発生
    '　
    '　機能説明　Excelブックを作り、すべてのシートをＳＨＥＬＦテーブルの内容で書き換える
    '　　　　　　　Excelの関連テーブルはＳＨＥＬＦテーブルを商品code順に値をセットする
    '************************************************************************************
    Private Function xyLafTkExcel(ByRef FT10ArrayList As ArrayList) As Boolean

        Dim objExcel As New Object
        Dim objBook As New Object
        Dim objSheet As Object

        Dim i As Integer
        Dim ix As Long
        Dim wRow As Long = 1

        Dim w_flg1 As Boolean

        Dim CntWs As Integer

        ' Holds the current entry's tkRuri, the denominator for the share percentage in column 7.
        Dim wTtlmaisu As Long          '*****2013/11/02 ADD

        Dim w_Tankaritu As Single
        ' Filled in the same order as FS30Arraylist, so an index found here addresses the matching
        ' FS30 row.
        Dim FT47SearchAL As New ArrayList       '仮配列検索用
        Dim w_SQL As String
        Dim FS30Arraylist As New ArrayList          '管理区分配列
        Dim w_index As Long


        Try
            w_SQL = "select * from FS30 order by FS30010"
            ' If the fetch fails, the search list stays empty, IndexOf returns -1 and column 2 is
            ' left blank.
            If FETCHCLS.fetchFS30(w_SQL, FS30Arraylist) = True Then
                For i = 0 To FS30Arraylist.Count - 1
                    FT47SearchAL.Add(FS30Arraylist.Item(i).FS30010R)
                Next
            End If
            ' excelの定義　個々に作り直し　すべて貼り付けにする

            objExcel = CreateObject("Excel.Application")
            ' Suppresses Excel's confirmation prompts so the sheet deletions at the end run
            ' without asking; they are turned back on once output is finished.
            objExcel.Application.DisplayAlerts = False
            With objExcel
                .Workbooks.Add()
            End With

            '仕入先Ｃｏｄｅブレイク
            '品名ブレイク
            For i = 0 To FT10ArrayList.Count - 1
                'データ転送
                If xyLafTkPrt(FT10ArrayList, i) Then
                    '該当棚に商品が存在する
                    If xyLafSet(i) Then           '******** 2019/08/29 ADD *********

                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        ' CntWs counts the sheets written so far. The first written sheet reuses
                        ' the default "Sheet1", and each later one is added after sheet CntWs and
                        ' renamed while it is the active sheet.
                        If CntWs = 0 Then
                            objExcel.Worksheets("Sheet1").Name = FT10ArrayList(i).tkCode
                        Else
                            objExcel.Worksheets.Add(after:=objExcel.Worksheets(CntWs))
                            objExcel.ActiveSheet.Name = FT10ArrayList(i).tkCode
                        End If

                        'シート定義関数実行
                        If Not (xyLafFormat(objExcel.WorkSheets((CntWs + 1)))) Then
                            Call errProc("frmshSyohin-xyLafTkExcel", "ｼｰﾄ定義に失敗しました。")
                        Else
                            ' Starting at 3 lets the header be written once, before the first data
                            ' row, which lands on row 4.
                            wRow = 3
                            wTtlmaisu = FT10ArrayList(i).tkRuri                                             '*****2013/11/02 ADD

                            objSheet = objExcel.WorkSheets((CntWs + 1))
                            For ix = 0 To FT47ArrayList.Count - 1
                                If wRow = 3 Then
                                    If Not (xyLafTkHeader(objExcel.WorkSheets((CntWs + 1)), FT10ArrayList, i)) Then
                                        Call errProc("frmshSyouhin-xylafTkExcel", "ヘッダー作成に失敗しました。")
                                    End If
                                End If
                                wRow = wRow + 1
                                ' Text format keeps the code exactly as given, including any
                                ' leading zeros.
                                objSheet.Cells(wRow, 1).NumberFormat = "@"
                                objSheet.Cells(wRow, 1).Value = FT47ArrayList(ix).xySyCode
                                ' The last FT47ArrayList item is the total row: it gets the label
                                ' in column 2, and columns 3, 5, 8 and 9 stay empty.
                                If (FT47ArrayList.Count - 1) <> ix Then

                                    w_index = FT47SearchAL.IndexOf(FT47ArrayList(ix).xySyCode)
                                    If w_index <> -1 Then
                                        objSheet.Cells(wRow, 2).Value = FS30Arraylist(w_index).FS30030R
                                    End If
                                Else
                                    objSheet.Cells(wRow, 2).Value = "◆◇　合計　◇◆"
                                End If
                                If (FT47ArrayList.Count - 1) <> ix Then
                                    objSheet.Cells(wRow, 3).Value = Format(FT47ArrayList(ix).xyMsu, editSu(0))
                                End If
                                objSheet.Cells(wRow, 4).Value = Format(FT47ArrayList(ix).xyMuri, "#,##0")
                                If (FT47ArrayList.Count - 1) <> ix Then
                                    objSheet.Cells(wRow, 5).Value = Format(FT47ArrayList(ix).xyRsu, editSu(0))
                                End If
                                objSheet.Cells(wRow, 6).Value = Format(FT47ArrayList(ix).xyRuri, "#,##0")
                                ' Share of the entry total, with zero guarded. For example, xyRuri
                                ' 2500 against wTtlmaisu 10000 gives 25.00%.
                                If FT47ArrayList(ix).xyRuri <> 0 And wTtlmaisu <> 0 Then            '*****2013/11/02 ADD
                                    w_Tankaritu = (FT47ArrayList(ix).xyRuri / wTtlmaisu) * 100      '*****2013/11/02 ADD
                                Else
                                    w_Tankaritu = 0                                                 '*****2013/11/02 ADD
                                End If
                                objSheet.Cells(wRow, 7).Value = Format(w_Tankaritu, "###0.00") + "%"           '*****2013/11/02 ADD
                                If (FT47ArrayList.Count - 1) <> ix Then
                                    ' Amount per unit, guarded against a zero count. For example,
                                    ' xyRuri 2500 over xyRsu 50 gives 50.00.
                                    If FT47ArrayList(ix).xyRuri <> 0 And FT47ArrayList(ix).xyRsu <> 0 Then
                                        w_Tankaritu = FT47ArrayList(ix).xyRuri / FT47ArrayList(ix).xyRsu
                                    Else
                                        w_Tankaritu = 0
                                    End If
                                    objSheet.Cells(wRow, 8).Value = Format(w_Tankaritu, "###0.00")
                                End If
                                If (FT47ArrayList.Count - 1) <> ix Then
                                    objSheet.Cells(wRow, 9).Value = Format(FT47ArrayList(ix).xyTanka, "###0.00")
                                End If
                            Next ix
                            ' Passes rows 1 to 3 as the repeated title rows, the last written row
                            ' and 9 columns.
                            If Not (printSetup(objExcel.WorkSheets((CntWs + 1)), "$1:$3", wRow, 9)) Then
                                Call errProc("frmshSyohin-xylafTkExcel", "ページ設定に失敗しました。")
                            End If
                            ' Leaves A2 selected so the sheet opens at its top.
                            objSheet.Cells(2, 1).Select()
                            objSheet.UsedRange.Font.Size = 10
                            CntWs = CntWs + 1

                            objSheet = Nothing
                        End If
                    End If '******** 2019/08/29 ADD *********

                End If
                ' The progress bar advances for every entry, whether or not it produced a sheet.
                Call COMMONMDL.barDisp("仕入先台帳", i, FT10ArrayList.Count, Nothing)
            Next

            '２枚目コピーしたシートが残るので
            If CntWs > 0 Then
                ' Removes the default sheets left from Workbooks.Add; the written sheets are all
                ' named after tkCode.
                For Each wSheet As Object In objExcel.Worksheets
                    If VB.Left(wSheet.Name, 5) = "Sheet" Then
                        wSheet.Delete()
                    End If

                Next
                ' Clears the progress bar.
                Call COMMONMDL.barDisp(Nothing, 0, 0, "仕入先台帳")
                With objExcel.Application
                    .DisplayAlerts = True
                End With
                objExcel.WorkSheets(1).Select()
                ' The workbook is handed to the user visible. When no sheet was written, Excel is
                ' never shown and is only released below.
                objExcel.Visible = True
            End If

            System.Windows.Forms.Cursor.Current = Cursors.Default

            ' Any exception is rethrown to the caller by the Catch block.
            xyLafTkExcel = True

        Catch ex As Exception
            Throw
        Finally
            ' Releases the Excel application reference whether or not an error occurred;
            ' GC.Collect then lets the remaining late-bound wrappers be finalized.
            If System.Runtime.InteropServices.Marshal.IsComObject(objExcel) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objExcel)
            objExcel = Nothing

            GC.Collect()
        End Try

    End Function

End Class
