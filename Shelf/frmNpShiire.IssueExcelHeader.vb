' Writes the report heading onto the given worksheet: a date-range line built from the form's
' combo boxes, a merged centered title, a creation-date line, and row 3 as an underlined, centered
' row of eleven column captions.
Option Strict Off
Option Explicit On

Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form

#Region "工場入庫リスト"
    ''' <summary>
    ''' wsName is untyped, so under Option Strict Off every call on it is late-bound and fails at
    ''' run time unless it exposes Cells and Range like a worksheet.
    ''' </summary>
    Private Function syuHDFunc(ByVal wsName) As Boolean
        Try
            With wsName
                ' Joins the combo texts unchecked, so an empty selection leaves a gap.
                .Cells(1, 1).Value = cmbNen.Text & "年" & cmbMonth.Text & "月" & cmbDay.Text & "日～" & cmbtoDay.Text & "日迄"
                With .Range(.Cells(1, 5), .Cells(1, 6))
                    .MergeCells = True
                    ' The merged title is centered across columns 5 and 6.
                    .HorizontalAlignment = xlCenter
                    .Value = "出庫モニタリスト"
                End With

                ' Today is turned into text in the current culture's date format.
                .Cells(2, 1).Value = System.DateTime.Today & "作成"

                ' Columns 1 to 11 match the eleven captions written below.
                With .Range(.Cells(3, 1), .Cells(3, 11))
                    .HorizontalAlignment = xlCenter
                    ' The heading row is underlined.
                    .Borders(xlEdgeBottom).LineStyle = xlContinuous
                End With

                .Cells(3, 1).Value = "伝票日付"
                .Cells(3, 2).Value = "伝票No"
                .Cells(3, 3).Value = "行"
                .Cells(3, 4).Value = "商品ｺｰﾄﾞ"
                .Cells(3, 5).Value = "商品名"
                .Cells(3, 6).Value = "規格"
                .Cells(3, 7).Value = "数量"
                .Cells(3, 8).Value = "単位"
                .Cells(3, 9).Value = "棚番"
                .Cells(3, 10).Value = "出庫先"
                .Cells(3, 11).Value = "備考"
            End With
            Return True
        Catch ex As Exception
            ' Any failure is rethrown unchanged, so the function never returns False.
            Throw
        End Try
    End Function
#End Region
End Class
