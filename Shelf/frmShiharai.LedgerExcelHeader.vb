' Writes the fixed header block of one supplier's payment-ledger worksheet: title, closing period
' and months since fiscal start in row 1, the supplier in row 2, bordered column captions in row 3
' and the carried-forward balance in row 4. Period values are read from the year, month and day
' combo boxes.
Option Strict Off
Option Explicit On

Imports System.data.oledb


Partial Public Class frmShiharai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' wsName is used late-bound, which Option Strict Off allows; entry i of FS10ArrayList must
    ''' expose kaiCode and kaiName.
    ''' </summary>
    Private Function harMeiHeader(ByVal wsName As Object, ByRef FS10ArrayList As ArrayList, ByVal i As Integer, ByVal lngKuri As Long) As Boolean
        Try
            With wsName
                .Range(.Cells(1, 6), .Cells(1, 6)).HorizontalAlignment = xlCenter
                .Range(.Cells(1, 6), .Cells(1, 6)).Value = "支払台帳"
                .Range(.Cells(1, 9), .Cells(1, 9)).HorizontalAlignment = xlCenter
                .Range(.Cells(1, 9), .Cells(1, 9)).Value = cmbNen.Text & "年" & cmbMonth.Text & "月" & shimeChar(cmbDay.Text) & "締"
                .Range(.Cells(1, 15), .Cells(1, 15)).HorizontalAlignment = xlCenter
                Dim strKei As String = keiM(cmbMonth.Text)
                .Range(.Cells(1, 15), .Cells(1, 15)).Value = "(期首より" & strKei & "ケ月)"
                .Cells(1, 1).Value = System.DateTime.Today & "作成"
                ' Text format is set before the value is written so that a numeric-looking code
                ' keeps any leading zeros.
                .Cells(2, 1).NumberFormat = "@"
                .Cells(2, 1).Value = FS10ArrayList(i).kaiCode & " " & FS10ArrayList(i).kaiName
                .Range(.Cells(3, 1), .Cells(3, 14)).HorizontalAlignment = xlCenter
                .Range(.Cells(3, 1), .Cells(3, 15)).Borders(xlEdgeTop).LineStyle = xlContinuous
                .Range(.Cells(3, 1), .Cells(3, 15)).Borders(xlEdgeBottom).LineStyle = xlContinuous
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
                ' The balance is written as formatted text, e.g. 1234567 becomes "1,234,567" and 0
                ' becomes "0".
                .Cells(4, 14).Value = Format(lngKuri, "###,##0")
            End With
            Return True
        Catch ex As Exception
            ' Errors are rethrown unchanged, so True is the only value ever returned.
            Throw
        End Try
    End Function

End Class
