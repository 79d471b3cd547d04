Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class frmShiharai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the report title into row 1 and the nine column headings into row 2 of the worksheet
    ''' passed in. wsName is typed Object, so each Cells and Range call is resolved at run time on
    ''' whatever sheet object the caller supplies.
    ''' </summary>
    Private Function shimeHeader(ByVal wsName As Object) As Boolean
        Try
            '表題
            With wsName
                '作成
                .Cells(1, 1).Value = CStr(System.DateTime.Today) + "作成"
                '表題
                With .Range(.Cells(1, 2), .Cells(1, 4))
                    ' Merging B1:D1 lets the centred title span three columns instead of sitting
                    ' in B alone.
                    .MergeCells = True 'セル結合
                    .HorizontalAlignment = xlCenter
                    .Value = "支払一覧表"
                End With
                '締め2008/04/17
                With .Range(.Cells(1, 7), .Cells(1, 7))
                    ' G1 joins the year, month and closing-day combo texts with sMark between
                    ' them, and the day text first goes through shimeChar.
                    .Value = cmbNen.Text + sMark _
                        + cmbMonth.Text + sMark + shimeChar(cmbDay.Text) + "締"
                End With

                With .Range(.Cells(2, 1), .Cells(2, 9))
                    .HorizontalAlignment = xlCenter
                    ' The headings in A–I are underlined.
                    .Borders(xlEdgeBottom).LineStyle = xlContinuous
                End With
                ' The nine headings fill columns A–I. harFormat sizes the same nine columns, so
                ' keep both in step.
                .Cells(2, 1).Value = "コード"
                .Cells(2, 2).Value = "仕入先名"
                .Cells(2, 3).Value = "前回請求額"
                .Cells(2, 4).Value = "支払額"
                .Cells(2, 5).Value = "繰越額"
                .Cells(2, 6).Value = "仕入額"
                .Cells(2, 7).Value = "消費税"
                .Cells(2, 8).Value = "今回請求額"
                .Cells(2, 9).Value = "約定"
            End With
            ' This only ever returns True. Any Excel error is rethrown to the caller.
            Return True
        Catch Exp As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Sets widths only for the nine heading columns A–I, in Excel character units, leaving every
    ''' other column at its existing width. Column B is the widest at 24 because it holds the
    ''' supplier name.
    ''' </summary>
    Private Function harFormat(ByVal wsName As Object) As Boolean
        Try
            '列幅
            With wsName
                .Columns("A").ColumnWidth = 10 's_CD
                .Columns("B").ColumnWidth = 24 's_名
                .Columns("C").ColumnWidth = 8
                .Columns("D").ColumnWidth = 10
                .Columns("E").ColumnWidth = 10
                .Columns("F").ColumnWidth = 10
                .Columns("G").ColumnWidth = 10
                .Columns("H").ColumnWidth = 10
                .Columns("I").ColumnWidth = 10
            End With
            Return True
        Catch Exp As Exception
            ' Throw with no argument rethrows the same exception and keeps its original stack
            ' trace.
            Throw
        End Try
    End Function

End Class
