' Builds a payment list in a new Excel workbook through late-bound COM automation. shimeExcel
' starts Excel, has shimeFormat set the column widths, calls shimeHeader, writes one row per
' non-empty entry of the list, runs printSetup and then shows Excel to the user. If shimeFormat or
' shimeHeader reports failure, errProc is called and the rest of that branch is skipped, but Excel
' is still shown and True is returned. Exceptions go to the caller after the Excel reference is
' released.
Imports vb = Microsoft.VisualBasic

Partial Public Class frmShiharai
    Inherits System.Windows.Forms.Form

#Region "  関数  "

    ''' <summary>
    ''' Each entry of shimeData is read late bound through its kai* fields. Returns True once Excel
    ''' has been made visible.
    ''' </summary>
    Private Function shimeExcel(ByRef shimeData As ArrayList) As Boolean

        ' Declared As Object so every Excel member is resolved at run time. The Finally block
        ' releases it only if it really holds a COM object.
        Dim xlsApp As New Object

        Dim kensu As Integer = 0
        Dim rCnt As Long = 0
        Dim total As Long = 0

        Try
            Cursor.Current = Cursors.WaitCursor

            '---------------------------------------------------------------------------
            'エクセルの起動
            '---------------------------------------------------------------------------

            xlsApp = vb.CreateObject("Excel.Application")

            With xlsApp
                .Workbooks.Add()
                With .Worksheets("Sheet1")
                    .Select()

                    If shimeFormat(xlsApp.Worksheets("Sheet1")) = False Then
                        errProc("frmShiharai-shimeExcel", "ｼｰﾄ定義に失敗しました。")
                    Else
                        '見出し
                        If shimeHeader(xlsApp.Worksheets("Sheet1")) = False Then
                            errProc("frmShiharai-shimeExcel", "見出し作成に失敗しました。")
                        Else

                            '**********************************************************************
                            '明細書き込み
                            '**********************************************************************

                            rCnt = 1

                            ' Entries are written only if at least one of the five amounts is
                            ' non-zero, so empty entries leave no row.
                            For kensu = 0 To shimeData.Count - 1

                                'データの書き込み(空行は行わない)
                                If shimeData(kensu).kaizZan <> 0 Or _
                                    shimeData(kensu).kaiNyu <> 0 Or _
                                    shimeData(kensu).kaiUri <> 0 Or _
                                    shimeData(kensu).kaiZei <> 0 Or _
                                    shimeData(kensu).kaiDataCnt <> 0 Then

                                    ' rCnt starts at 1, so the first written entry goes to row 3
                                    ' and the next to row 5, with a blank row between entries.
                                    rCnt = rCnt + 2

                                    ' The text format is set before the value so that Excel keeps
                                    ' the code as typed, for example with its leading zeros.
                                    .Cells(rCnt, 1).NumberFormat = "@"
                                    .Cells(rCnt, 1).Value = shimeData(kensu).kaiCode
                                    .Cells(rCnt, 2).Value = shimeData(kensu).kaiName
                                    ' Amounts are passed as strings with thousands separators,
                                    ' such as "1,234".
                                    .Cells(rCnt, 3).Value = Format(shimeData(kensu).kaizZan, "#,##0")
                                    .Cells(rCnt, 4).Value = Format(shimeData(kensu).kaiNyu, "#,##0")
                                    .Cells(rCnt, 5).Value = Format(shimeData(kensu).kaizZan - shimeData(kensu).kaiNyu, "#,##0")
                                    .Cells(rCnt, 6).Value = Format(shimeData(kensu).kaiUri, "#,##0")
                                    .Cells(rCnt, 7).Value = Format(shimeData(kensu).kaiZei, "#,##0")

                                    ' Example: balance 10,000, payment 4,000, sales 3,000 and tax
                                    ' 300 give 6,000 in column 5 and 6,000 + 3,000 + 300 = 9,300
                                    ' here.
                                    total = shimeData(kensu).kaizZan - shimeData(kensu).kaiNyu + shimeData(kensu).kaiUri + shimeData(kensu).kaiZei

                                    .Cells(rCnt, 8).Value = Format(total, "#,##0")

                                    .Cells(rCnt, 9).Value = shimeData(kensu).kaiYaku

                                End If

                                ' This is called for skipped entries as well, so progress counts
                                ' the whole list.
                                barDisp("支払一覧表", kensu, shimeData.Count)

                            Next

                            ' The last written row gets top and bottom borders, also when the
                            ' last entries were skipped.
                            If rCnt > 1 Then
                                ' rCnt stays 1 when no entry was written, and then no border is
                                ' drawn.
                                With .Range(.Cells(rCnt, 1), .Cells(rCnt, 9))
                                    .Borders(xlEdgeTop).LineStyle = xlContinuous
                                    .Borders(xlEdgeBottom).LineStyle = xlContinuous
                                End With
                            End If

                            '---------------------------------------------------------------------------
                            'ページ設定
                            '---------------------------------------------------------------------------

                            If printSetup(xlsApp.Worksheets("Sheet1"), "$1:$2") = False Then
                                errProc("frmShiharai-shimeExcel", "ﾍﾟｰｼﾞ設定に失敗しました。")
                            End If

                            ' This runs after the header and all rows are written, so the font
                            ' size covers every filled cell.
                            .UsedRange.Font.Size = 10

                            ' Row 3 is the first data row.
                            .Cells(3, 1).Select()

                            barDisp(, , , "支払一覧表")

                        End If
                    End If
                End With

                Cursor.Current = Cursors.Default

                ' The workbook is left open for the user, and nothing here saves or closes it.
                .Visible = True
            End With

            Return True

        Catch ex As Exception
            ' Rethrowing keeps the original stack trace, and the Finally block still runs.
            Throw
        Finally
            If Runtime.InteropServices.Marshal.IsComObject(xlsApp) Then
                Runtime.InteropServices.Marshal.ReleaseComObject(xlsApp)
            End If
            xlsApp = Nothing
            ' The collection clears other runtime wrappers made during the With blocks, such as
            ' the worksheet and cell objects.
            GC.Collect()
        End Try

    End Function

    ''' <summary>
    ''' Sets the widths of columns A to I, which are the nine columns that shimeExcel fills. It
    ''' returns True, or rethrows any error.
    ''' </summary>
    Private Function shimeFormat(ByVal wsName As Object) As Boolean

        Try

            With wsName
                .Columns("A").ColumnWidth = 10
                .Columns("B").ColumnWidth = 24
                .Columns("C").ColumnWidth = 10
                .Columns("D").ColumnWidth = 10
                .Columns("E").ColumnWidth = 10
                .Columns("F").ColumnWidth = 10
                .Columns("G").ColumnWidth = 10
                .Columns("H").ColumnWidth = 10
                .Columns("I").ColumnWidth = 8
            End With

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
