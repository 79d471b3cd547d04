' Builds the header rows of an Excel ledger sheet for one stock item. Row 1 holds today's date,
' the title, the chosen year and month, and a month count. Row 2 holds the item code, name and
' shelf. Row 3 holds the bordered column headings, and row 4 holds the carried-forward quantity
' and amount. The sheet is passed in as an Object, so all Excel calls on it are late-bound.
Partial Public Class frmZaikoMei
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region

    ''' <summary>
    ''' Reads only the item at index i of zaikoArrayList. zanSu is the carried-forward quantity.
    ''' Returns True once rows 1 to 4 are written.
    ''' </summary>
    Private Function hedFunc_Ido(ByVal wsName As Object, ByRef zaikoArrayList As ArrayList, _
                                 ByVal i As Integer, ByVal zanSu As Long) As Boolean

        Dim wStr As String
        Dim wTanka As Single = 0 'INSERT 2000/01/15
        Dim wKin As Long
        Dim wZanSu As Long
        Dim wKurikoshi As Long = 0


        Try

            ' 先頭行セット

            With wsName
                ' The title spans merged columns 4 to 6 of row 1.
                With .Range(.Cells(1, 4), .Cells(1, 6))
                    .MergeCells = True
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter   '中央表示
                    .Value = "入出庫台帳"
                End With

                With .Range(.Cells(1, 10), .Cells(1, 10))
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter   '中央表示
                    .Value = Me.cmbNen.Text & "年" & _
                             Me.cmbMonth.Text & "月度分"
                End With

                With .Range(.Cells(1, 12), .Cells(1, 12))
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter   '中央表示
                    ' The month count in column 12 comes from keiM applied to the month combo
                    ' text.
                    .Value = "(期首より" & keiM(Me.cmbMonth.Text) & "ケ月)"
                End With

                .Cells(1, 1).Value = System.DateTime.Today


                With .Range(.Cells(2, 1), .Cells(2, 1))
                    ' The shelf suffix ";<…>" is left off when zaiTana is Nothing or a single
                    ' space.
                    If zaikoArrayList(i).zaiTana = Nothing _
                       Or zaikoArrayList(i).zaiTana = " " Then
                        ' PadRight(13) pads codes shorter than 13 characters so the name starts at
                        ' the same place, and leaves longer codes uncut.
                        .Value = "(" & zaikoArrayList(i).zaiCode.PadRight(13) & _
                                 ")" & zaikoArrayList(i).zaiName
                    Else
                        .Value = "(" & zaikoArrayList(i).zaiCode.PadRight(13) & _
                                 ")" & zaikoArrayList(i).zaiName & ";<" & _
                                 zaikoArrayList(i).zaiTana & ">"
                    End If
                End With

                With .Range(.Cells(3, 1), .Cells(3, 12))
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter   '中央表示
                    .Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
                    .Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                End With

                '残高レコードをセット
                .Cells(3, 1).Value = "伝票日付"
                .Cells(3, 2).Value = "伝票No"
                .Cells(3, 3).Value = "区分"
                .Cells(3, 4).Value = "取引先"
                .Cells(3, 5).Value = "入庫数"
                .Cells(3, 6).Value = "単価"
                .Cells(3, 7).Value = "金額"
                .Cells(3, 8).Value = "出庫数"
                .Cells(3, 9).Value = "原単価"
                .Cells(3, 10).Value = "原価金額"
                .Cells(3, 11).Value = "差引数"
                .Cells(3, 12).Value = "備考;在庫金額"
                ' The unit price always shows two decimals, for example 12.5 becomes "12.50".
                .Cells(4, 4).Value = "【前月繰越】(評価単価:" & Format(zaikoArrayList(i).zaiIdoTanka, "#####0.00") & ")"
                .Cells(4, 11).Value = Format(zanSu, "###,##0")
                ' The carried-forward amount comes from cmpDec of the quantity and the unit price.
                ' It is shown with thousands separators.
                wKin = cmpDec(zanSu, zaikoArrayList(i).zaiIdoTanka) '2000/01/12
                .Cells(4, 12).Value = "(繰越金額;" & Format(wKin, "###,##0") & ")"

            End With


            Return True

        Catch ex As Exception
            ' A bare Throw passes the exception on to the caller with its original stack trace.
            Throw

        End Try

    End Function


End Class
