' Sets up the columns and display options of four detail-view ListViews on the form, rebuilding
' each column set from scratch in one function that either reports success or lets any error
' propagate.
Partial Public Class frmShiharai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Configures shimeView, harView, har_header and har_meisai in that order and returns True once
    ''' all four are done. Because the handler below rethrows, the function never returns False, so
    ''' callers must handle exceptions rather than test the result.
    ''' </summary>
    Private Function viewInt() As Boolean
        Try
            With Me.shimeView
                ' Clearing first keeps the layout fixed if this runs more than once; without it
                ' each call would append another ten columns to the existing ones.
                .Columns.Clear()
                .Width = 735
                .View = View.Details
                .LabelEdit = False              '見出しの修正を不可にする
                .HideSelection = False          '他のコントロールにフォーカスが移ってもアイテムの選択状態を表示
                ' Reordering changes only where a column is drawn, not its index, so code that
                ' fills SubItems by position still follows the order in which the columns are
                ' added below.
                .AllowColumnReorder = True      'ListViewの列を並べ替え可能にする
                .FullRowSelect = True           '行選択
                .GridLines = True
                ' These ten columns total 730 pixels (70 + 170 + six of 70 + 40 + 30), which fits
                ' within the 735-pixel width set above.
                .Columns.Add("コード", 70, HorizontalAlignment.Right)
                .Columns.Add("仕入先名", 170, HorizontalAlignment.Left)
                .Columns.Add("前月残", 70, HorizontalAlignment.Right)
                .Columns.Add("支払額", 70, HorizontalAlignment.Right)
                .Columns.Add("差引額", 70, HorizontalAlignment.Right)
                .Columns.Add("仕入額", 70, HorizontalAlignment.Right)
                .Columns.Add("消費税", 70, HorizontalAlignment.Right)
                .Columns.Add("当月残", 70, HorizontalAlignment.Right)
                .Columns.Add("約定", 40, HorizontalAlignment.Left)
                .Columns.Add("税", 30, HorizontalAlignment.Center)
            End With

            With Me.harView
                .Columns.Clear()
                .Width = 735
                .View = View.Details
                .LabelEdit = False              '見出しの修正を不可にする
                .HideSelection = False          '他のコントロールにフォーカスが移ってもアイテムの選択状態を表示
                .AllowColumnReorder = True      'ListViewの列を並べ替え可能にする
                .FullRowSelect = True           '行選択
                .GridLines = True
                ' These nine columns sum to exactly 735 pixels (70 + 120 + 65 + six of 80),
                ' matching the control width. Unlike the code column in the other views, this one
                ' is left-aligned.
                .Columns.Add("コード", 70, HorizontalAlignment.Left)
                .Columns.Add("仕入先名", 120, HorizontalAlignment.Left)
                .Columns.Add("約定", 65, HorizontalAlignment.Left)
                .Columns.Add("繰越額", 80, HorizontalAlignment.Right)
                .Columns.Add("仕入額", 80, HorizontalAlignment.Right)
                .Columns.Add("消費税", 80, HorizontalAlignment.Right)
                .Columns.Add("支払予定額", 80, HorizontalAlignment.Right)
                .Columns.Add("支払予定日", 80, HorizontalAlignment.Right)
                .Columns.Add("残高", 80, HorizontalAlignment.Right)
            End With

            With har_header
                ' Only this view shows check boxes. Otherwise it repeats shimeView's ten columns,
                ' widths and alignments, so a change to one of these two layouts has to be made in
                ' the other to keep them alike.
                .CheckBoxes = True               'チェックボックスの状態を表示するかを表すものです
                .Columns.Clear()
                .Width = 735
                .View = View.Details
                .LabelEdit = False              '見出しの修正を不可にする
                .HideSelection = False          '他のコントロールにフォーカスが移ってもアイテムの選択状態を表示
                .AllowColumnReorder = True      'ListViewの列を並べ替え可能にする
                .FullRowSelect = True           '行選択
                .GridLines = True
                .Columns.Add("コード", 70, HorizontalAlignment.Right)
                .Columns.Add("仕入先名", 170, HorizontalAlignment.Left)
                .Columns.Add("前月残", 70, HorizontalAlignment.Right)
                .Columns.Add("支払額", 70, HorizontalAlignment.Right)
                .Columns.Add("差引額", 70, HorizontalAlignment.Right)
                .Columns.Add("仕入額", 70, HorizontalAlignment.Right)
                .Columns.Add("消費税", 70, HorizontalAlignment.Right)
                .Columns.Add("当月残", 70, HorizontalAlignment.Right)
                .Columns.Add("約定", 40, HorizontalAlignment.Left)
                .Columns.Add("税", 30, HorizontalAlignment.Center)
            End With

            With har_meisai
                .Columns.Clear()
                .Width = 735
                .View = View.Details
                .LabelEdit = False              '見出しの修正を不可にする
                .HideSelection = False          '他のコントロールにフォーカスが移ってもアイテムの選択状態を表示
                .AllowColumnReorder = True      'ListViewの列を並べ替え可能にする
                .FullRowSelect = True           '行選択
                .GridLines = True
                ' Eleven slip-detail columns totalling 730 pixels: slip date, slip number,
                ' transaction, item name, quantity, unit, unit price, amount, tax, payment and
                ' difference.
                .Columns.Add("伝票日付", 70, HorizontalAlignment.Right)
                .Columns.Add("伝票No", 70, HorizontalAlignment.Right)
                .Columns.Add("取引", 60, HorizontalAlignment.Left)
                .Columns.Add("商品名など", 120, HorizontalAlignment.Left)
                .Columns.Add("数量", 50, HorizontalAlignment.Right)
                .Columns.Add("単位", 50, HorizontalAlignment.Left)
                .Columns.Add("単価", 70, HorizontalAlignment.Right)
                .Columns.Add("金額", 70, HorizontalAlignment.Right)
                .Columns.Add("税", 30, HorizontalAlignment.Center)
                .Columns.Add("支払額", 70, HorizontalAlignment.Right)
                .Columns.Add("差引額", 70, HorizontalAlignment.Right)
            End With
            Return True
        Catch ex As Exception
            ' Throw with no argument rethrows the caught exception with its original stack trace
            ' intact.
            Throw
        End Try
    End Function

End Class
