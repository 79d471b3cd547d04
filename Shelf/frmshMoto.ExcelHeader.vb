' Writes the fixed header block of one ledger worksheet through late-bound Excel calls, which
' Option Strict Off permits on the Object parameter. Row 1 holds the title, the period built from
' the year and month combo boxes, the month count from keiM and the creation date. Row 2 holds the
' code and name from element i of the list, row 3 the fifteen bordered captions, and row 4 the
' carried-forward balance.
Option Strict Off
Option Explicit On

Partial Public Class frmshMoto
    Inherits System.Windows.Forms.Form

#Region "メンバー Windows Form デザイナで必要です。 "
#End Region

#Region "メンバー関数"
    '-----------------------------------------------------
    '見出し行挿入
    '-----------------------------------------------------
    Private Function shMeiHeader(ByVal wsName As Object, ByRef FS10ArrayList As ArrayList, ByVal i As Integer, ByVal lngKuri As Long) As Boolean
        Try
            With wsName
                With .Range(.Cells(1, 6), .Cells(1, 6))
                    ' The period and month-count cells below are centred too.
                    .HorizontalAlignment = xlCenter
                    .Value = "仕入先元帳"
                End With
                With .Range(.Cells(1, 9), .Cells(1, 9))
                    .HorizontalAlignment = xlCenter
                    .Value = cmbNen.Text + "年" + cmbMonth.Text + "月度"
                End With
                With .Range(.Cells(1, 13), .Cells(1, 13))
                    .HorizontalAlignment = xlCenter
                    Dim strM As String = CStr(keiM(cmbMonth.Text))
                    .Value = "(期首より" + strM + "ケ月)"
                End With

                '作成日追加
                .Cells(1, 1).Value = Date.Today & "作成"
                ' The cell is set to text format before the value is written, so Excel keeps the
                ' parenthesised code and name as typed.
                .Cells(2, 1).NumberFormat = "@"
                ' PadRight(13) pads kaiCode to thirteen characters so names start at the same
                ' position, e.g. "A12" gains ten spaces; an out-of-range i throws.
                .Cells(2, 1).Value = "(" & FS10ArrayList(i).kaiCode.PadRight(13) & ")" &
                                             FS10ArrayList(i).kaiName

                ' Only columns 1 to 14 are centred, so the remarks caption in column 15 keeps its
                ' alignment.
                With .Range(.Cells(3, 1), .Cells(3, 14))
                    .HorizontalAlignment = xlCenter
                End With
                With .Range(.Cells(3, 1), .Cells(3, 15))
                    ' The top and bottom edges run over columns 1 to 15.
                    .Borders(xlEdgeTop).LineStyle = xlContinuous
                    .Borders(xlEdgeBottom).LineStyle = xlContinuous
                End With
                .Cells(3, 1).Value = "伝票日付"
                .Cells(3, 2).Value = "伝票No"
                .Cells(3, 3).Value = "行"
                .Cells(3, 4).Value = "取引"
                .Cells(3, 5).Value = "商品コード"
                .Cells(3, 6).Value = "商品名"
                .Cells(3, 7).Value = "規格"
                .Cells(3, 8).Value = "数量"
                .Cells(3, 9).Value = "単位"
                .Cells(3, 10).Value = "単価"
                .Cells(3, 11).Value = "金額"
                .Cells(3, 12).Value = "税"
                .Cells(3, 13).Value = "支払額"
                .Cells(3, 14).Value = "差引金額"
                .Cells(3, 15).Value = "備考"
                .Cells(4, 6).Value = "【繰越残高】"
                ' The balance becomes a formatted string, e.g. 1234567 gives "1,234,567" and 0
                ' gives "0".
                .Cells(4, 14).Value = Format(lngKuri, "###,##0")
            End With
            Return True
        Catch ex As Exception
            ' Errors are rethrown, so the function only ever returns True.
            Throw
        End Try
    End Function

#End Region

End Class
