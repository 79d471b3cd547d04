' Writes a list of FZ50 records into a new Excel workbook and shows it to the user. syuExcel first
' loads the FT10 rows whose FT10010 is '2' and keeps their FT10020 keys in a list whose positions
' match the fetched rows. It then starts Excel through late-bound COM and lets syuFormat and
' syuHDFunc lay out Sheet1. After that it writes one sheet row per record and finally releases its
' COM reference.
Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form

#Region "excel出力"
    Private Function syuExcel(ByRef FZ50ArrayList As ArrayList) As Boolean
        Dim objExcel As Object = New Object()
        Dim strSQL As String = Nothing
        Dim DT10ArrayList As ArrayList = New ArrayList
        Dim aryFT10020 As ArrayList = New ArrayList
        Dim j As Long = 0
        Dim i As Long = 0
        Dim intRec As Long = 0
        Try
            Cursor.Current = Cursors.WaitCursor

            '納品W検索
            strSQL = "select * from FT10 where FT10010 = '2'"
            strSQL = strSQL & " order by FT10020"
            ' If the fetch fails, aryFT10020 stays empty, so every later key lookup returns -1 and
            ' column 10 stays blank.
            If FETCHCLS.fetchFT10(strSQL, DT10ArrayList) Then
                For j = 0 To DT10ArrayList.Count - 1
                    ' Keys are added in fetch order, so index i here is also index i in
                    ' DT10ArrayList; with duplicate keys, IndexOf finds the first.
                    aryFT10020.Add(DT10ArrayList.Item(j).FT10020R)
                Next    'j
            End If

            'オープンフラグ
            objExcel = CreateObject("Excel.Application")
            With objExcel
                'ブック追加 
                .Workbooks.Add()
                'sheet選択 
                With .Worksheets("Sheet1")
                    .Select()

                    '見出し作成
                    If syuFormat(objExcel.Worksheets("Sheet1")) <> True Then
                        COMMONMDL.errProc("frmNpShiire-prfExcel", "ｼｰﾄ定義に失敗しました。")
                    Else
                        '見出し作成
                        If syuHDFunc(objExcel.Worksheets("Sheet1")) <> True Then
                            COMMONMDL.errProc("frmNpShiire-prfExcel", "見出し作成に失敗しました。")
                        Else
                            ' Data starts at row 4 because rows 1 to 3 hold the headings, which
                            ' also become the $1:$3 print titles.
                            intRec = 4

                            'データセット
                            For j = 0 To FZ50ArrayList.Count - 1
                                ' Columns 1 and 2 are written only when FZ50060R is 1; a record
                                ' with 0 still gets columns 3 to 9 and 11.
                                If FZ50ArrayList.Item(j).FZ50060R = 1 Then
                                    ' The text format is set before the value so Excel stores it
                                    ' as text, keeping for example leading zeros.
                                    .Cells(intRec, 1).NumberFormat = "@"

                                    .Cells(intRec, 1).Value = FZ50ArrayList.Item(j).FZ50030R

                                    .Cells(intRec, 2).Value = FZ50ArrayList.Item(j).FZ50050R
                                End If

                                .Cells(intRec, 3).Value = FZ50ArrayList.Item(j).FZ50060R

                                .Cells(intRec, 4).NumberFormat = "@"

                                .Cells(intRec, 4).Value = FZ50ArrayList.Item(j).FZ50120R

                                .Cells(intRec, 5).Value = FZ50ArrayList.Item(j).FZ50140R

                                .Cells(intRec, 6).Value = FZ50ArrayList.Item(j).FZ50150R

                                .Cells(intRec, 7).Value = Format(FZ50ArrayList.Item(j).FZ50180R, COMMONMDL.editSu(0))

                                .Cells(intRec, 8).Value = FZ50ArrayList.Item(j).FZ50160R

                                .Cells(intRec, 9).NumberFormat = "@"

                                .Cells(intRec, 9).Value = FZ50ArrayList.Item(j).FZ50110R

                                ' Column 10 needs FZ50060R of 1, an FZ50070R other than a single
                                ' space, and that key among the fetched FT10020 values.
                                If FZ50ArrayList.Item(j).FZ50070R <> " " AndAlso FZ50ArrayList.Item(j).FZ50060R = 1 Then
                                    '納品ｸﾞﾘｯﾄﾞより納品№の取得
                                    i = aryFT10020.IndexOf(FZ50ArrayList.Item(j).FZ50070R)
                                    If i <> -1 Then
                                        .Cells(intRec, 10).Value = DT10ArrayList.Item(i).FT10030R
                                    End If
                                End If

                                .Cells(intRec, 11).Value = FZ50ArrayList.Item(j).FZ50230R

                                ' intRec advances for every record, so skipped columns leave blank
                                ' cells, never missing rows.
                                intRec = intRec + 1

                                COMMONMDL.barDisp("出庫モニタ", j, FZ50ArrayList.Count)

                            Next j

                            'ﾍﾟｰｼﾞ設定
                            If COMMONMDL.printSetup(objExcel.Worksheets("Sheet1"), "$1:$3") <> True Then
                                COMMONMDL.errProc("frmNpShiire-prfExcel", "ﾍﾟｰｼﾞ設定に失敗しました。")
                            End If
                            'ﾌｫﾝﾄサイズ
                            .UsedRange.Font.Size = 10
                            .Cells(3, 1).Select()

                            COMMONMDL.barDisp(Nothing, 0, 0, "出庫モニタ")
                        End If
                    End If
                End With
                Cursor.Current = Cursors.Default
                ' Excel is made visible and not quit, so the user takes over the open workbook.
                .Visible = True
            End With
            Return True
        Catch ex As Exception
            ' Rethrowing keeps the original exception, and the Finally block still runs.
            Throw
        Finally
            ' This releases only this process's reference, and the visible Excel window stays
            ' open.
            If System.Runtime.InteropServices.Marshal.IsComObject(objExcel) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objExcel)
            objExcel = Nothing

            'WORKBOOKオブジェクトの中で開放
            GC.Collect()
        End Try
    End Function
#End Region


End Class
