' Writes a bill listing to an Excel sheet and sets up two list views. The title word depends on
' the selected tab, and the layout depends on whether opDay (by due date) or the per-customer
' option is checked. tkHeader fills rows 1 and 2 of a late-bound worksheet, and keiExcel writes
' one subtotal row at a row number its caller supplies. viewInt rebuilds the columns of mkView and
' ksView. The PrintPage handler passes each page's Graphics to tgMeiPrint through the form field
' prtObj. Every Try block rethrows, so callers see the original exception.
Option Strict Off
Option Explicit On

Imports System.Math
Imports vb = Microsoft.VisualBasic

Partial Public Class frmTegPRT
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------
    'Excel見出し設定処理
    '---------------------------------------------------------------------

    Private Function tkHeader(ByVal wsName As Object) As Boolean

        ' strName holds the word placed inside the title: 未決済 when tab index 0 is selected and 決済
        ' for any other index.
        Dim strName As String = Nothing
        Try
            If tgTab.SelectedIndex = 0 Then
                strName = "未決済"
            Else
                strName = "決済"
            End If

            ' Option Strict Off lets wsName, typed Object, call Excel's Range and Cells
            ' late-bound. The title is merged across columns 3 to 5 and centred.
            With wsName.Range(wsName.Cells(1, 3), wsName.Cells(1, 5))
                .MergeCells = True
                .HorizontalAlignment = xlCenter
                .Value = "取引先別" & strName & "手形一覧表"
            End With

            ' The date takes the current culture's short date format.
            wsName.Range(wsName.Cells(1, 1), wsName.Cells(1, 1)).HorizontalAlignment = xlLeft
            wsName.Cells(1, 1).Value = Date.Today & "作成"

            ' Row 2 is centred and underlined across columns 1 to 8, one cell for each of the
            ' eight headings written below.
            With wsName.Range(wsName.Cells(2, 1), wsName.Cells(2, 8))
                .HorizontalAlignment = xlCenter
                .Borders(xlEdgeBottom).LineStyle = xlContinuous
            End With

            ' The Excel header always puts the customer name first, whatever the opDay setting.
            ' Amount sits in column 6, the column keiExcel also uses for its subtotal.
            wsName.Cells(2, 1).Value = "取引先名"
            wsName.Cells(2, 2).Value = "手形期日"
            wsName.Cells(2, 3).Value = "振出日"
            wsName.Cells(2, 4).Value = "伝票No"
            wsName.Cells(2, 5).Value = "手形No"
            wsName.Cells(2, 6).Value = "金額"
            wsName.Cells(2, 7).Value = "銀行名"
            wsName.Cells(2, 8).Value = "備考"

            ' True is the only return value, because any exception is rethrown rather than turned
            ' into False.
            Return True

        Catch ex As Exception
            Throw
        End Try


    End Function

    '---------------------------------------------------------------------
    'キー計処理
    '---------------------------------------------------------------------

    Private Function keiExcel(ByVal wsName As Object, _
                              ByVal strName As String, _
                              ByVal lngKei As Long, _
                              ByVal lineCnt As Long) As Boolean

        ' lineCnt is the worksheet row for the subtotal line, and the caller decides which row
        ' that is.
        Try

            ' By due date, the label goes in column 4 with strName after an opening parenthesis.
            ' Per customer, a fixed label goes in column 1 and strName is not used.
            If opDay.Checked Then                                                           '手形期日別

                wsName.Range(wsName.Cells(lineCnt, 4), wsName.Cells(lineCnt, 4)).HorizontalAlignment = xlLeft
                wsName.Cells(lineCnt, 4).value = "(" & strName                                          'キー処理

            Else                                                                            '取引先別

                wsName.Range(wsName.Cells(lineCnt, 1), wsName.Cells(lineCnt, 1)).HorizontalAlignment = xlLeft
                wsName.Cells(lineCnt, 1).value = "(□  取引先計  □"                                     'キー処理
            End If

            ' The format "###,##0" adds thousands separators and always shows at least one digit.
            ' For example, 1234567 becomes "1,234,567" and 0 becomes "0".
            wsName.Cells(lineCnt, 6).value = Format(lngKei, "###,##0")                                  '金額計を格納

            ' This closing parenthesis in column 7 pairs with the "(" that starts the label, so
            ' the subtotal appears in brackets.
            wsName.Cells(lineCnt, 7).value = ")"                                                        'キー処理

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    '---------------------------------------------------------------------
    'リストビューヘッダー項目再設定処理
    '---------------------------------------------------------------------

    Private Function viewInt() As Boolean

        Try
            With mkView

                ' The columns are cleared first so that calling this again does not append a
                ' second set of eight columns.
                .Columns.Clear()                                            'リストビュークリア
                .Width = 645
                .View = View.Details                                        '表示スタイル
                .LabelEdit = False                                          '項目ラベル編集不許可
                .HideSelection = False                                      'コントロールぼかし時選択項目非表示
                .AllowColumnReorder = True                                  '項目移動許可
                .FullRowSelect = True                                       '行選択
                .GridLines = True                                           '行間線

                ' By due date, 手形期日 comes first and 取引先名 moves to fourth. Otherwise the order
                ' matches the Excel header. In both layouts the widths add up to 640, which fits
                ' the control width of 645.
                If opDay.Checked Then

                    .Columns.Add("手形期日", 80, HorizontalAlignment.Left)
                    .Columns.Add("振出日", 80, HorizontalAlignment.Right)
                    .Columns.Add("伝票No", 60, HorizontalAlignment.Right)
                    .Columns.Add("取引先名", 100, HorizontalAlignment.Left)
                    .Columns.Add("手形No", 60, HorizontalAlignment.Left)
                    .Columns.Add("金額", 80, HorizontalAlignment.Right)
                    .Columns.Add("銀行名", 100, HorizontalAlignment.Left)
                    .Columns.Add("備考", 80, HorizontalAlignment.Left)

                Else

                    .Columns.Add("取引先名", 100, HorizontalAlignment.Left)
                    .Columns.Add("手形期日", 80, HorizontalAlignment.Left)
                    .Columns.Add("振出日", 80, HorizontalAlignment.Right)
                    .Columns.Add("伝票No", 60, HorizontalAlignment.Right)
                    .Columns.Add("手形No", 60, HorizontalAlignment.Left)
                    .Columns.Add("金額", 80, HorizontalAlignment.Right)
                    .Columns.Add("銀行名", 100, HorizontalAlignment.Left)
                    .Columns.Add("備考", 80, HorizontalAlignment.Left)

                End If

            End With

            ' ksView gets exactly the same settings and columns as mkView, so any change to one
            ' block has to be made in the other too.
            With ksView

                .Columns.Clear()                                            'リストビュークリア
                .Width = 645
                .View = View.Details                                        '表示スタイル
                .LabelEdit = False                                          '項目ラベル編集不許可
                .HideSelection = False                                      'コントロールぼかし時選択項目非表示
                .AllowColumnReorder = True                                  '項目移動許可
                .FullRowSelect = True                                       '行選択
                .GridLines = True                                           '行間線

                If opDay.Checked Then

                    .Columns.Add("手形期日", 80, HorizontalAlignment.Left)
                    .Columns.Add("振出日", 80, HorizontalAlignment.Right)
                    .Columns.Add("伝票No", 60, HorizontalAlignment.Right)
                    .Columns.Add("取引先名", 100, HorizontalAlignment.Left)
                    .Columns.Add("手形No", 60, HorizontalAlignment.Left)
                    .Columns.Add("金額", 80, HorizontalAlignment.Right)
                    .Columns.Add("銀行名", 100, HorizontalAlignment.Left)
                    .Columns.Add("備考", 80, HorizontalAlignment.Left)

                Else

                    .Columns.Add("取引先名", 100, HorizontalAlignment.Left)
                    .Columns.Add("手形期日", 80, HorizontalAlignment.Left)
                    .Columns.Add("振出日", 80, HorizontalAlignment.Right)
                    .Columns.Add("伝票No", 60, HorizontalAlignment.Right)
                    .Columns.Add("手形No", 60, HorizontalAlignment.Left)
                    .Columns.Add("金額", 80, HorizontalAlignment.Right)
                    .Columns.Add("銀行名", 100, HorizontalAlignment.Left)
                    .Columns.Add("備考", 80, HorizontalAlignment.Left)

                End If

            End With

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Sub prtDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' GetDispData runs on every PrintPage event, before the Try block and before the page's
        ' Graphics is captured.
        Dim blnFlag As Boolean = GetDispData()

        Try
            ' prtObj is the form-level field tgMeiPrint draws on, so it has to be set to this
            ' page's Graphics before that call.
            prtObj = e.Graphics

            ' tgMeiPrint returns a Boolean that decides whether the print document raises
            ' PrintPage again for another page.
            e.HasMorePages = tgMeiPrint()

        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
