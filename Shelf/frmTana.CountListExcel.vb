' Builds an inventory count list in a new, visible Excel workbook through late-bound COM
' automation, which is why Option Strict is off. First it builds code lookup lists from
' zaikoArrayList and FS40ArrayList, in the same order as their sources, so an IndexOf hit is also
' a valid index into the source list. Sheet1 is formatted and given headings before any rows are
' written. Then it writes one row for each FZ60ArrayList entry with a known item code, adds a
' bordered totals row and runs print setup. Finally the sheet is shown.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmTana
    Inherits System.Windows.Forms.Form
    '------------------------------------------------------------------------------------------------------------
    '   機能:棚卸一覧表Excel作成
    '   
    '   返送値：True     = 緒理終了　
    '           False    = 異常終了
    '------------------------------------------------------------------------------------------------------------
    Private Function 棚卸一覧表Excel() As Boolean
        Dim svFileName As String
        Dim i As Int32
        Dim wkSetRow As Int64
        Dim ZaikoSu As Int64
        Dim kihyo As Single
        Dim KmBetu As Int64
        Dim genTan, tanTeki As Int64
        Dim bui() As Long
        Dim xlApp As Object = New Object

        ' Excel enumeration values are written out as constants because the late-bound Object
        ' gives no access to the interop enums; only the totals row borders use them.
        Const xlContinuous As Int32 = 1
        Const xlEdgeTop As Int32 = 8
        Const xlEdgeBottom As Int32 = 9

        svFileName = vbNullString

        ' This is evaluated once before the loop; when it is not positive, kihyo and genTan are
        ' never recomputed, so every row shows zero in columns 7 and 11.
        tanTeki = FZ60CNT(FZ60ArrayList)
        i = 0
        wkSetRow = 0
        kihyo = 0
        genTan = 0
        ZaikoSu = 0
        KmBetu = 0
        ' Three running totals, starting at zero: index 0 sums column 9, index 1 sums column 10
        ' and index 2 sums column 11.
        ReDim bui(2)

        Try
            Cursor.Current = Cursors.WaitCursor

            'ｱｲﾃﾑの一覧（小ｸﾞﾙｰﾌﾟ）
            Dim zaiArrayList As ArrayList
            Dim idx As Int64
            zaiArrayList = New ArrayList
            idx = 0
            ' zaiArrayList mirrors zaikoArrayList position for position, so an index found by
            ' IndexOf can read zaiName straight from zaikoArrayList.
            For idx = 0 To zaikoArrayList.Count - 1
                zaiArrayList.Add(zaikoArrayList(idx).zaiCode)
            Next idx

            'ｱｲﾃﾑの一覧（大ｸﾞﾙｰﾌﾟ）
            Dim oomidx As Int64
            Dim wkRow As Int64
            Dim oomArrayList As ArrayList
            oomArrayList = New ArrayList
            For idx = 0 To FS40ArrayList.Count - 1
                oomArrayList.Add(FS40ArrayList(idx).FS40010R)
            Next idx

            xlApp = CreateObject("Excel.Application")
            With xlApp
                .Workbooks.Add()
                With .Worksheets("Sheet1")
                    .Select()
                    '頁設定
                    If 棚卸一覧表Format(xlApp.Worksheets("Sheet1")) = False Then
                        errProc("frmTana-棚卸一覧表Excel", "ｼｰﾄの定義に失敗しました。")
                    ElseIf 棚卸一覧表ヘッダーFunc(xlApp.Worksheets("Sheet1")) = False Then
                        errProc("frmTana-棚卸一覧表Excel", "見出し作成に失敗しました。")
                    Else
                        ' Rows 1 to 3 hold the heading; the counter is incremented before each
                        ' write, so the first data row is row 4.
                        wkSetRow = 3
                        For i = 0 To FZ60ArrayList.Count - 1
                            'データ作成
                            '　小ｸﾞﾙｰﾌﾟ
                            wkRow = zaiArrayList.IndexOf(FZ60ArrayList(i).FZ60020R)
                            ' An FZ60 entry whose item code is not in zaikoArrayList produces no
                            ' row but still advances the progress display.
                            If wkRow <> -1 Then        '対象ｱｲﾃﾑある時
                                wkSetRow = wkSetRow + 1
                                ' Text format keeps codes as they are, for example with leading
                                ' zeros, instead of letting Excel turn them into numbers.
                                .Cells(wkSetRow, 1).NumberFormat = "@"
                                .Cells(wkSetRow, 1).Value = FZ60ArrayList(i).FZ60020R
                                .Cells(wkSetRow, 2).Value = zaikoArrayList(wkRow).zaiName

                                '　大ｸﾞﾙｰﾌﾟ
                                oomidx = oomArrayList.IndexOf(FZ60ArrayList(i).FZ60030R)
                                .Cells(wkSetRow, 3).NumberFormat = "@"
                                ' The group code is padded to three characters so the name lines
                                ' up after it; when FS40ArrayList has no match, only the padded
                                ' code is shown.
                                If oomidx <> -1 Then
                                    .Cells(wkSetRow, 3).Value = FZ60ArrayList(i).FZ60030R.PadRight(3) & FS40ArrayList(oomidx).FS40020R
                                Else
                                    .Cells(wkSetRow, 3).Value = FZ60ArrayList(i).FZ60030R.PadRight(3)
                                End If

                                '　単位
                                .Cells(wkSetRow, 4).NumberFormat = "@"
                                .Cells(wkSetRow, 4).Value = FZ60ArrayList(i).FZ60040R
                                '　元帳数量
                                .Cells(wkSetRow, 5).Value = Format(FZ60ArrayList(i).FZ60090R, editSu(0))
                                ' Column 6 is set to blue even when it stays empty because
                                ' FZ60050R is not positive.
                                .Range(.Cells(wkSetRow, 6), .Cells(wkSetRow, 6)).Font.ColorIndex = 5

                                '　前棚
                                If FZ60ArrayList(i).FZ60050R > 0 Then
                                    .Cells(wkSetRow, 6).Value = Format(FZ60ArrayList(i).FZ60050R, editSu(0))
                                End If
                                If tanTeki > 0 Then        '他角度の件数が０より大きい時
                                    ' Example: FZ60050R of 120 and FZ60090R of 100 give 20; a
                                    ' result below zero turns column 7 red.
                                    kihyo = FZ60ArrayList(i).FZ60050R - FZ60ArrayList(i).FZ60090R
                                End If
                                '　差異
                                .Cells(wkSetRow, 7).Value = Format(kihyo, editSu(0))
                                If kihyo < 0 Then
                                    .Range(.Cells(wkSetRow, 7), .Cells(wkSetRow, 7)).Font.ColorIndex = 3
                                End If
                                '　実棚
                                .Cells(wkSetRow, 8).Value = Format(FZ60ArrayList(i).FZ60060R, "#####0.00")
                                '　金額
                                ZaikoSu = cmpDec(FZ60ArrayList(i).FZ60090R, FZ60ArrayList(i).FZ60060R)
                                bui(0) = bui(0) + ZaikoSu
                                .Cells(wkSetRow, 9).Value = Format(ZaikoSu, "###,##0")

                                '　手持
                                KmBetu = cmpDec(FZ60ArrayList(i).FZ60050R, FZ60ArrayList(i).FZ60060R)
                                bui(1) = bui(1) + KmBetu
                                .Cells(wkSetRow, 10).Value = Format(KmBetu, "###,###")
                                .Range(.Cells(wkSetRow, 10), .Cells(wkSetRow, 10)).Font.ColorIndex = 5
                                If tanTeki > 0 Then
                                    ' Example: KmBetu of 5000 and ZaikoSu of 5200 give genTan of
                                    ' -200, shown in red; genTan is added to bui(2) on every row,
                                    ' and it stays zero when tanTeki is not positive.
                                    genTan = KmBetu - ZaikoSu
                                End If
                                bui(2) = bui(2) + genTan
                                .Cells(wkSetRow, 11).Value = Format(genTan, "###,###")
                                If genTan < 0 Then
                                    .Range(.Cells(wkSetRow, 11), .Cells(wkSetRow, 11)).Font.ColorIndex = 3
                                End If
                            End If
                            '処理件数表示
                            Call barDisp("棚卸一覧表", i, FZ60ArrayList.Count, Nothing)

                        Next
                        '　合計処理
                        With .Range(.Cells(wkSetRow + 1, 1), .Cells(wkSetRow + 1, 11))
                            .Borders(xlEdgeTop).LineStyle = xlContinuous
                            .Borders(xlEdgeBottom).LineStyle = xlContinuous
                        End With

                        .Cells(wkSetRow + 1, 2).Value = "◆◇　合計　◇◆"
                        .Cells(wkSetRow + 1, 9).Value = Format(bui(0), "###,##0")
                        .Cells(wkSetRow + 1, 10).Value = Format(bui(1), "###,##0")
                        .Range(.Cells(wkSetRow + 1, 10), .Cells(wkSetRow + 1, 10)).Font.ColorIndex = 5
                        .Cells(wkSetRow + 1, 11).Value = Format(bui(2), "###,###")
                        If bui(2) < 0 Then
                            .Range(.Cells(wkSetRow + 1, 11), .Cells(wkSetRow + 1, 11)).Font.ColorIndex = 3
                        End If

                        '頁設定
                        If printSetup(xlApp.Worksheets("Sheet1"), "$1:$3", 0, 0) = False Then
                            errProc("frmTanaIn-tanaPrt", "ﾍﾟｰｼﾞ設定に失敗しました。")
                        End If
                        '使用ｾﾙのFont設定
                        With .UsedRange
                            ' This is applied after all writes, so it covers the heading, data and
                            ' totals rows alike.
                            .Font.Size = 10
                        End With
                        'ｾﾙを先頭ｾﾙへ移動させる
                        .Cells(3, 1).Select()
                        'ｽﾃｰﾀｽﾊﾞｰ表示処理（初期）
                        Call barDisp(Nothing, Nothing, Nothing, "棚卸一覧表")
                    End If
                End With
                'Excelを表示する
                .Visible = True
                Cursor.Current = Cursors.Default
            End With
            Return True
        Catch oExcept As Exception
            'Release用処理追加 
            Throw
        Finally
            ' Microsoft Excelを解放する
            If System.Runtime.InteropServices.Marshal.IsComObject(xlApp) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            xlApp = Nothing
            GC.Collect()
        End Try
    End Function
End Class
