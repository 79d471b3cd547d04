Partial Public Class frmTana
    Inherits System.Windows.Forms.Form

    Private Function 棚卸記入表sheetFormat(ByVal wsName) As Boolean
        Try
            With wsName
                '棚卸記入表
                .Columns("A").ColumnWidth = 12.5
                .Columns("B").ColumnWidth = 29
                .Columns("C").ColumnWidth = 17
                .Columns("D").ColumnWidth = 10
                .Columns("E").ColumnWidth = 10
                .Columns("F").ColumnWidth = 10
                .Columns("G").ColumnWidth = 10
                .Columns("H").ColumnWidth = 10
                .Columns("I").ColumnWidth = 30


            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Fills rows 1 to 3 with the period and title, the creation date, and the headings. The caller
    ''' writes data from row 4 and repeats $1:$3 on every printed page, so the header has to stay
    ''' exactly three rows tall.
    ''' </summary>
    Private Function 棚卸記入表ヘッダーFunc(ByVal wsName) As Boolean

        Try
            With wsName
                ' Both operands are combo box Text strings, so + joins them as text rather than
                ' adding numbers.
                .Cells(1, 1).Value = cmbNen.Text + "年" + cmbMonth.Text + "月度分"
                ' The title is merged across C1:D1, so the period text in A1 and the sort caption
                ' in G1 stay clear of it.
                With .Range(.Cells(1, 3), .Cells(1, 4))
                    .MergeCells = True
                    .HorizontalAlignment = xlCenter
                    .Value = "棚卸記入表"
                End With

                With .Range(.Cells(1, 7), .Cells(1, 7))
                    .HorizontalAlignment = xlCenter
                    ' sortKeyName gives the caption of the checked option, or opCode's caption
                    ' when neither opTana nor opBun is checked, so the heading names the sort
                    ' order in use.
                    .Value = "【" + sortKeyName() + "】"
                End With

                .Cells(1, 9).Value = "(期首より" & COMMONMDL.keiM(cmbMonth.Text) & "ケ月)"
                ' Concatenation formats the date using the current culture.
                .Cells(2, 1).Value = Date.Today & "作成"

                ' Columns 1 to 9 match the nine widths set in 棚卸記入表sheetFormat.
                With .Range(.Cells(3, 1), .Cells(3, 9))
                    .HorizontalAlignment = xlCenter
                    ' The title row gets a rule above and below.
                    .Borders(xlEdgeTop).LineStyle = xlContinuous
                    .Borders(xlEdgeBottom).LineStyle = xlContinuous
                End With

                .Cells(3, 1).Value = "コード"
                .Cells(3, 2).Value = "商品名"
                .Cells(3, 3).Value = "分類"
                .Cells(3, 4).Value = "棚番"
                .Cells(3, 5).Value = "帳簿在庫"
                .Cells(3, 6).Value = "棚卸数量"
                .Cells(3, 7).Value = "棚卸単価"
                .Cells(3, 8).Value = "棚卸金額"
                .Cells(3, 9).Value = "備考"



            End With
            Return True
        Catch ex As Exception
            ' The exception is rethrown with its stack trace, so this function only ever returns
            ' True.
            Throw
        End Try
    End Function
End Class
