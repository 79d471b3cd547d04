' Writes the header of a payment schedule worksheet: the creation date in A1, a merged title in
' C1:D1, the closing period built from the year, month and day combo boxes in G1, and nine
' bordered column captions in row 2. The sheet is passed as a late-bound Object, so Cells and
' Range resolve at run time.
Imports FBR.FbrReport
Partial Public Class frmShiharai
    Inherits System.Windows.Forms.Form

#Region "請求明細 excel出力"

    ''************************************************************************************
    ''　機能：支払予定表の見出し部を Excel出力作成する関数
    ''　引数：wsName    WorkSheet Name
    ''************************************************************************************
    Private Function harHeader(ByVal wsName As Object) As Boolean
        ' The catch rethrows as is, so callers get either True or the original exception, never
        ' False.
        Try

            '見出し部 罫線
            With wsName
                '明細行見出し情報
                .Cells(1, 1).Value = DateTime.Today & "作成"
                With .Range(.Cells(1, 3), .Cells(1, 4))
                    .MergeCells = True
                    ' The title is centred across the merged cells.
                    .HorizontalAlignment = xlCenter
                    .Value = "支払予定表"
                End With

                With .Range(.Cells(1, 7), .Cells(1, 7))
                    .Value = Me.cmbNen.Text & COMMONMDL.sMark & cmbMonth.Text & COMMONMDL.sMark & COMMONMDL.shimeChar(cmbDay.Text) & "締"
                End With

                ' A2:I2 spans exactly the nine captions below, so any added column needs this
                ' range widened too.
                With .Range(.Cells(2, 1), .Cells(2, 9))
                    .HorizontalAlignment = xlCenter
                    .Borders(xlEdgeTop).LineStyle = xlContinuous '上罫線
                    .Borders(xlEdgeBottom).LineStyle = xlContinuous '下罫線
                End With

                .Cells(2, 1).Value = "コード"
                .Cells(2, 2).Value = "仕入先名"
                .Cells(2, 3).Value = "約定日"
                .Cells(2, 4).Value = "繰越額"
                .Cells(2, 5).Value = "仕入額"
                .Cells(2, 6).Value = "消費税額"
                .Cells(2, 7).Value = "支払予定額"
                .Cells(2, 8).Value = "支払予定日"
                .Cells(2, 9).Value = "残高"
            End With
            harHeader = True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region 'Excel出力

End Class
