' Builds the three header rows of one worksheet in a supplier ledger ("仕入先台帳") Excel report
' through Office interop. Row 1 carries the title, the selected year and month, the elapsed-month
' label and the creation date. Row 2 carries the supplier code and name plus the monthly and
' cumulative group labels. Row 3 holds the bordered column headings.
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports System.String
Imports System.Math
Imports System.DateTime
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel

Partial Public Class frmshSyohin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The worksheet and the list items are late-bound. FS10ArrayList(i) must expose tkCode and
    ''' tkName, and i must be a valid index. The list is only read, despite ByRef.
    ''' </summary>
    Private Function xyLafTkHeader(ByVal wsName As Object, ByRef FS10ArrayList As ArrayList, ByVal i As Integer) As Boolean
        Dim cm As String
        Try
            With wsName
                With .Range(.Cells(1, 3), .Cells(1, 4))
                    .MergeCells = True
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter
                    .Value = "仕入先台帳"
                End With

                With .Range(.Cells(1, 6), .Cells(1, 6))
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter
                    .Value = cmbNen.Text & "年" & cmbMonth.Text & "月度"
                End With

                With .Range(.Cells(1, 8), .Cells(1, 8))
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter
                    ' The text from keiM for the selected month goes into H1 between the fixed
                    ' words.
                    cm = keiM(cmbMonth.Text)
                    .Value = "(期首より" & cm & "ケ月)"
                End With

                ' Today's date is converted to text with the current culture's format.
                .Cells(1, 1).Value = DateTime.Today() & "作成"
                ' Setting the text format before the value keeps Excel from reinterpreting the
                ' string.
                .Cells(2, 1).NumberFormat = "@"
                ' PadRight(13) makes names line up: code "A12" gets 10 trailing spaces. Longer
                ' codes are not cut.
                .Cells(2, 1).Value = "(" & (FS10ArrayList(i).tkCode).PadRight(13) & ")" & FS10ArrayList(i).tkName

                With .Range(.Cells(2, 3), .Cells(2, 4))
                    .MergeCells = True
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter
                    .Value = "月間"
                End With

                ' Row 2 groups sit over row 3: C:D (monthly) over columns 3–4, E:F (cumulative)
                ' over 5–6.
                With .Range(.Cells(2, 5), .Cells(2, 6))
                    .MergeCells = True
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter
                    .Value = "累計"
                End With

                With .Range(.Cells(3, 1), .Cells(3, 6))
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter
                End With
                '2009
                With .Range(.Cells(3, 1), .Cells(3, 9))
                    ' The borders run through column I, past the grouped columns.
                    .Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
                    .Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                End With
                '2009
                .Cells(3, 1).Value = "コード"

                ' Page index 1 makes one sheet per supplier listing products; any other page lists
                ' suppliers.
                If shSyPage.SelectedIndex = 1 Then
                    .Cells(3, 2).Value = "商品名"
                Else
                    .Cells(3, 2).Value = "仕入先名"
                End If

                .Range(.Cells(3, 3), .Cells(3, 9)).HorizontalAlignment = XlHAlign.xlHAlignCenter

                .Cells(3, 3).Value = "数量"
                .Cells(3, 4).Value = "仕入金額"
                .Cells(3, 5).Value = "数量"
                .Cells(3, 6).Value = "仕入金額"
                .Cells(3, 7).Value = "仕入構成比"
                .Cells(3, 8).Value = "平均単価"
                .Cells(3, 9).Value = "最終単価"

            End With

            xyLafTkHeader = True '2010.06.09

        Catch ex As Exception
            ' The exception is rethrown, so callers get True or an exception, never False.
            Throw
        End Try
    End Function

End Class
