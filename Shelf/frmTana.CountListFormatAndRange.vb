' Builds the Excel layout for a stock-count difference list and supplies the selection values and
' page printing for this form. 棚卸一覧表Format sets the widths of columns A to K, and 棚卸一覧表ヘッダーFunc
' fills rows 1 to 3 above those same eleven columns. The code range, sort key and caption all
' follow one choice: whichever of opTana or opBun is checked, otherwise opCode. startEndCheck
' compares the two range ends that startCodeSet and endCodeSet produce. prtDoc_PrintPage chooses a
' page routine from the selected tab and lets that routine's result decide whether another page
' follows.
Partial Public Class frmTana
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' wsName is late-bound, so any worksheet-like object with a Columns member works. The method
    ''' returns True whenever it does not throw.
    ''' </summary>
    Private Function 棚卸一覧表Format(ByVal wsName As Object) As Boolean
        Try

            With wsName
                .Columns("A").ColumnWidth = 12.5
                .Columns("B").ColumnWidth = 29
                .Columns("C").ColumnWidth = 17
                .Columns("D").ColumnWidth = 8
                .Columns("E").ColumnWidth = 10
                .Columns("F").ColumnWidth = 10
                .Columns("G").ColumnWidth = 10
                .Columns("H").ColumnWidth = 10
                .Columns("I").ColumnWidth = 10
                .Columns("J").ColumnWidth = 10
                .Columns("K").ColumnWidth = 10
            End With

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Function 棚卸一覧表ヘッダーFunc(ByVal wsName As Object) As Boolean
        Try

            With wsName
                ' With year "5" and month "4", this cell reads 5年4月度分.
                .Cells(1, 1).Value = cmbNen.Text & "年" & cmbMonth.Text & "月度分"
                ' The title is merged across C:E and centred, so C1 holds the value shown for the
                ' whole span.
                With .Range(.Cells(1, 3), .Cells(1, 5))
                    .MergeCells = True
                    .HorizontalAlignment = xlCenter
                    .Value = "棚卸差異一覧表"
                End With
                With .Range(.Cells(1, 6), .Cells(1, 6))
                    .HorizontalAlignment = xlCenter
                    ' The sort caption comes from the checked option's Text, so the header always
                    ' matches the key that sortKeySet chooses.
                    .Value = "【" & sortKeyName() & "】"
                End With
                With .Range(.Cells(1, 8), .Cells(1, 8))
                    .Value = "(期首より" & keiM(cmbMonth.Text) & "ケ月)"
                End With
                ' Date.Today is joined to a string, so the current culture's short date format
                ' decides how the date is written.
                .Cells(2, 1).Value = Date.Today & "作成"

                With .Range(.Cells(3, 1), .Cells(3, 11))
                    .HorizontalAlignment = xlCenter
                    ' The row 3 headings get a rule above and below.
                    .Borders(xlEdgeTop).LineStyle = xlContinuous
                    .Borders(xlEdgeBottom).LineStyle = xlContinuous
                End With

                .Cells(3, 1).Value = "コード"
                .Cells(3, 2).Value = "商品名"
                .Cells(3, 3).Value = "分類"
                .Cells(3, 4).Value = "棚番"
                .Cells(3, 5).Value = "帳簿在庫数"
                .Cells(3, 6).Value = "棚卸数"
                .Cells(3, 7).Value = "差異数"
                .Cells(3, 8).Value = "棚卸単価"
                .Cells(3, 9).Value = "帳簿在庫金額"
                .Cells(3, 10).Value = "棚卸金額"
                .Cells(3, 11).Value = "差異金額"
            End With

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function


    Private Function startCodeSet() As String
        Dim rtn As String = Nothing
        Try
            ' Only this option uses the whole trimmed text. The others keep a fixed-length prefix.
            ' For example, "ABC 雑貨" becomes "ABC" when opBun is checked.
            If opTana.Checked Then
                rtn = Trim(cmbStart.Text)
            ElseIf opBun.Checked Then
                rtn = Trim(Microsoft.VisualBasic.Left(cmbStart.Text, 3))
            Else
                rtn = Trim(Microsoft.VisualBasic.Left(cmbStart.Text, 13))
            End If
            Return rtn
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Function endCodeSet() As String
        Dim rtn As String = Nothing
        Try
            If opTana.Checked Then
                rtn = Trim(cmbEnd.Text)
            ElseIf opBun.Checked Then
                rtn = Trim(Microsoft.VisualBasic.Left(cmbEnd.Text, 3))
            Else
                rtn = Trim(Microsoft.VisualBasic.Left(cmbEnd.Text, 13))
            End If
            Return rtn
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Function sortKeySet() As String
        Dim rtn As String = Nothing
        Try
            If opTana.Checked Then
                ' These literals pair with the same option order that startCodeSet and sortKeyName
                ' use.
                rtn = "FZ60040"
            ElseIf opBun.Checked Then
                rtn = "FZ60030"
            Else
                rtn = "FZ60020"
            End If
            Return rtn
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Function sortKeyName() As String
        Dim rtn As String = Nothing
        Try
            If opTana.Checked Then
                rtn = opTana.Text
            ElseIf opBun.Checked Then
                rtn = opBun.Text
            Else
                rtn = opCode.Text
            End If
            Return rtn
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function startEndCheck() As String
        Dim rtn As String = Nothing
        Try
            If chkAll.Checked = False Then
                ' The codes are compared as strings, not numbers, so "10" counts as lower than
                ' "9". When chkAll is checked the range is not checked at all.
                If startCodeSet() > endCodeSet() Then
                    rtn = "開始・終了コード選択に誤りがあります"
                End If
            End If
            ' Nothing means the range is acceptable. Otherwise the value is the message to show.
            Return rtn
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function selDate() As String
        Dim dtStr As String
        ' sMark sits between year and month before the combined text goes to cnvSeireki.
        dtStr = cmbNen.Text & sMark
        dtStr = dtStr & cmbMonth.Text
        dtStr = cnvSeireki(dtStr)
        Return dtStr
    End Function
    Private Sub prtDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Try
            ' prtObj is set before the page routines run, so anything that reads prtObj during
            ' this page gets the current page's Graphics.
            prtObj = e.Graphics
            ' Each routine's Boolean result becomes HasMorePages, so the print job continues until
            ' a routine returns False. On tab 1, or any other tab, HasMorePages stays False and
            ' printing stops after one page.
            If tanaPage.SelectedIndex() = 0 Then
                If opTana.Checked Then
                    e.HasMorePages = 棚卸記入表Print棚番()
                Else
                    e.HasMorePages = 棚卸記入表PrintMei()
                End If
                'クリエィター系は不要
            ElseIf tanaPage.SelectedIndex() = 2 Then
                e.HasMorePages = 棚卸一覧表PrintMei()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
