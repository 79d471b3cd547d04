Partial Public Class frmshSyohin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The eight widths, A–H, match the eight captions syHeader writes in row 3.
    ''' </summary>
    Private Function syFormat(ByVal wsName As Object) As Boolean
        Try

            wsName.Columns("A").ColumnWidth = 12
            wsName.Columns("B").ColumnWidth = 32
            wsName.Columns("C").ColumnWidth = 10
            wsName.Columns("D").ColumnWidth = 10
            wsName.Columns("E").ColumnWidth = 10
            wsName.Columns("F").ColumnWidth = 10
            wsName.Columns("G").ColumnWidth = 10
            wsName.Columns("H").ColumnWidth = 11
            ' The parameter is ByVal, so this clears only the local reference, not the caller's
            ' worksheet variable.
            wsName = Nothing

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' 台帳シート（仕入先別・商品別）の列幅 A–I
    ''' </summary>
    Private Function xyLafFormat(ByVal wsName As Object) As Boolean
        Try

            wsName.Columns("A").ColumnWidth = 14
            wsName.Columns("B").ColumnWidth = 32
            wsName.Columns("C").ColumnWidth = 10
            wsName.Columns("D").ColumnWidth = 10
            wsName.Columns("E").ColumnWidth = 10
            wsName.Columns("F").ColumnWidth = 10
            wsName.Columns("G").ColumnWidth = 10
            wsName.Columns("H").ColumnWidth = 11
            wsName.Columns("I").ColumnWidth = 11
            wsName = Nothing

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Function syHeader(ByVal wsName As Object) As Boolean
        Try

            ' Cells C1:E1 are merged into one centred title cell.
            With wsName.Range(wsName.Cells(1, 3), wsName.Cells(1, 5))
                .MergeCells = True
                .HorizontalAlignment = xlCenter
                .Value = "商品仕入管理表"
            End With

            With wsName.Range(wsName.Cells(1, 6), wsName.Cells(1, 6))
                .HorizontalAlignment = xlCenter
                ' The year and month combo texts are joined as-is into F1 with 年 and 月度.
                .Value = cmbNen.Text & "年" & cmbMonth.Text & "月度"
            End With

            With wsName.Range(wsName.Cells(1, 8), wsName.Cells(1, 8))
                .HorizontalAlignment = xlCenter
                ' H1 holds the value keiM returns for the selected month text, wrapped in the
                ' parenthesised label.
                .Value = "(期首より" & keiM(cmbMonth.Text) & "ケ月)"
            End With

            ' Row 2 groups C–D as 月間 and E–F as 累計, so the quantity and amount captions below
            ' repeat once per group.
            With wsName.Range(wsName.Cells(2, 3), wsName.Cells(2, 4))
                .MergeCells = True
                .HorizontalAlignment = xlCenter
                .Value = "月間"
            End With

            With wsName.Range(wsName.Cells(2, 5), wsName.Cells(2, 6))
                .MergeCells = True
                .HorizontalAlignment = xlCenter
                .Value = "累計"
            End With

            ' The & operator converts the Date to text in the current culture's format before
            ' appending 作成.
            wsName.Cells(1, 1).Value = (System.DateTime.Today & "作成")


            ' Centres and underlines the caption row across A–H.
            With wsName.Range(wsName.Cells(3, 1), wsName.Cells(3, 8))
                .HorizontalAlignment = xlCenter
                .Borders(xlEdgeBottom).LineStyle = xlContinuous
            End With

            wsName.Cells(3, 1).Value = "コード"
            wsName.Cells(3, 2).Value = "商品名"
            wsName.Cells(3, 3).Value = "数量"
            wsName.Cells(3, 4).Value = "仕入金額"
            wsName.Cells(3, 5).Value = "数量"
            wsName.Cells(3, 6).Value = "仕入金額"
            wsName.Cells(3, 7).Value = "仕入構成"
            wsName.Cells(3, 8).Value = "平均単価"

            wsName = Nothing

            Return True
        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace.
            Throw
        End Try
    End Function
End Class
