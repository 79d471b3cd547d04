' Writes the heading block of a slip-monitor sheet: a date-range line and a creation stamp in
' column A, a merged title over D1:H1, and fifteen column captions across row 3. The sheet arrives
' as a late-bound Object, so Option Strict Off is what lets the Cells and Range calls compile.
Option Strict Off
Option Explicit On

Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------------
    '　機能：伝票モニター見出し生成
    '　引数：wsName：生成先ワークシート名
    '　戻値：True-正常終了
    '--------------------------------------------------------------------------------
    Private Function shiHdFunc(ByVal wsName As Object) As Boolean

        Try
            With wsName
                ' Built from the combo boxes' displayed text without validation, so the caption
                ' reflects whatever is shown; only the end day is given, implying one month.
                .Cells(1, 1).Value = cmbNen.Text & "年" & cmbMonth.Text & "月" & cmbDay.Text & "日～" & cmbtoDay.Text & "日迄"
                ' Today joined to a string is rendered in the current culture's short date format.
                .Cells(2, 1).Value = Today & "作成"
                With .Range(.Cells(1, 4), .Cells(1, 8))
                    .MergeCells = True
                    ' The title is centred across the merged D1:H1.
                    .HorizontalAlignment = xlCenter
                    .Value = "仕入伝票モニタ"
                End With

                With .Range(.Cells(3, 1), .Cells(3, 15))
                    .HorizontalAlignment = xlCenter
                    ' The caption row A3:O3 is ruled above and below.
                    .Borders(xlEdgeTop).LineStyle = xlContinuous
                    .Borders(xlEdgeBottom).LineStyle = xlContinuous
                End With
                .Cells(3, 1).Value = "伝票日付"
                .Cells(3, 2).Value = "ｺｰﾄﾞ"
                .Cells(3, 3).Value = "仕入先"
                .Cells(3, 4).Value = "税通知"
                .Cells(3, 5).Value = "伝票No"
                .Cells(3, 6).Value = "行"
                .Cells(3, 7).Value = "区分"
                .Cells(3, 8).Value = "ｺｰﾄﾞ"
                .Cells(3, 9).Value = "商品"
                .Cells(3, 10).Value = "数量"
                .Cells(3, 11).Value = "単位"
                .Cells(3, 12).Value = "単価"
                .Cells(3, 13).Value = "金額"
                .Cells(3, 14).Value = "課税"
                .Cells(3, 15).Value = "締日"

            End With

            ' The function never returns False: it either reaches here or rethrows below.
            shiHdFunc = True

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
