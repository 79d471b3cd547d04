' Writes the three header rows of a product ledger worksheet for one product. Row 1 holds the
' title, the selected year and month, and the months elapsed. Row 2 holds the product line and the
' monthly and cumulative group captions. Row 3 holds the column captions. The sheet arrives as an
' Object, so every Excel member is resolved late, at run time.
Imports System.Runtime.InteropServices.Marshal
Imports excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Win32

Partial Public Class frmshSyohin
    Inherits System.Windows.Forms.Form

#Region "台帳出力処理"

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    '''     台帳用Excel出力処理         </summary>
    ''' -------------------------------------------------------------------------------
    Private Function xyLafSyHeader(ByVal wsName As Object, _
                                   ByRef FS30ArrayList As Collections.ArrayList, ByVal i As Integer) As Boolean
        Dim keizoku As String

        Try

            With wsName
                ' Columns 3-4 and 5-6 are merged in row 2 so that each caption sits over its
                ' quantity/amount pair in row 3.
                .Range(.Cells(1, 3), .Cells(1, 4)).MergeCells = True
                .Range(.Cells(1, 3), .Cells(1, 4)).HorizontalAlignment = excel.Constants.xlHAlignCenter
                .Range(.Cells(1, 3), .Cells(1, 4)).Value = "商品台帳"

                .Range(.Cells(1, 6), .Cells(1, 6)).HorizontalAlignment = excel.Constants.xlHAlignCenter
                .Range(.Cells(1, 6), .Cells(1, 6)).Value = cmbNen.Text & "年" & cmbMonth.Text & "月度"

                .Range(.Cells(1, 8), .Cells(1, 8)).HorizontalAlignment = excel.Constants.xlHAlignCenter
                ' keiM receives the selected month text, and its result is written between the
                ' fixed phrases in column 8.
                keizoku = keiM(cmbMonth.Text)
                .Range(.Cells(1, 8), .Cells(1, 8)).Value = "(期首より" & keizoku & "ケ月)"

                ' The date is turned into a string by the default culture-based conversion before
                ' it is joined with the suffix.
                .Cells(1, 1).Value = DateTime.Today & "作成"
                ' The cell is set to text format before the value is written, so Excel keeps the
                ' padded code and parentheses literally.
                .Cells(2, 1).NumberFormat = "@"
                ' PadRight(13) aligns names across products. For example, a code of "123" gains 10
                ' spaces, and longer codes stay unchanged. i must be a valid index into
                ' FS30ArrayList.
                .Cells(2, 1).Value = "(" & FS30ArrayList(i).syCode.PadRight(13) & ")" & FS30ArrayList(i).syName

                .Range(.Cells(2, 3), .Cells(2, 4)).MergeCells = True
                .Range(.Cells(2, 3), .Cells(2, 4)).HorizontalAlignment = excel.Constants.xlHAlignCenter
                .Range(.Cells(2, 3), .Cells(2, 4)).Value = "月間"

                .Range(.Cells(2, 5), .Cells(2, 6)).MergeCells = True
                .Range(.Cells(2, 5), .Cells(2, 6)).HorizontalAlignment = excel.Constants.xlHAlignCenter
                .Range(.Cells(2, 5), .Cells(2, 6)).Value = "累計"

                .Range(.Cells(3, 1), .Cells(3, 6)).HorizontalAlignment = excel.Constants.xlHAlignCenter
                ' The top and bottom edges run across columns 1 to 9.
                .Range(.Cells(3, 1), .Cells(3, 9)).Borders(xlEdgeTop).LineStyle = xlContinuous
                .Range(.Cells(3, 1), .Cells(3, 9)).Borders(xlEdgeBottom).LineStyle = xlContinuous

                .Cells(3, 1).Value = "コード"
                ' Column 2 is captioned as item name on page 1 of shSyPage (rows are products),
                ' otherwise as supplier name.
                If shSyPage.SelectedIndex = 1 Then
                    .Cells(3, 2).Value = "商品名"
                Else
                    .Cells(3, 2).Value = "仕入先名"
                End If

                .Range(.Cells(3, 3), .Cells(3, 9)).HorizontalAlignment = excel.Constants.xlHAlignCenter

                .Cells(3, 3).Value = "数量"
                .Cells(3, 4).Value = "仕入金額"
                .Cells(3, 5).Value = "数量"
                .Cells(3, 6).Value = "仕入金額"
                .Cells(3, 7).Value = "仕入構成"
                .Cells(3, 8).Value = "平均単価"
                .Cells(3, 9).Value = "最終単価"
            End With

            Return True
        Catch ex As Exception
            ' Failures reach the caller with their stack trace intact, so the function only ever
            ' returns True.
            Throw
        End Try
    End Function

#End Region

End Class
