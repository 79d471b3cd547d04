' Sets up the two list views of the supplier ledger form (a checkbox header list and a detail
' list), wires its toolbar, and shows status hints and the voucher display for detail rows.
' Double-clicking a detail row rebuilds the voucher data from FZ50ArrayList and opens the voucher
' that row points to, unless the voucher input form is already open. indexZei finds which entry of
' a list of start/end ranges covers a given date string. Errors in the event handlers go to
' errProc, while the helper functions rethrow to their caller.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Partial Public Class frmshMoto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the index of the first entry whose zeiStart to zeiEnd range contains strDate,
    ''' compared as strings through late binding. If entry 0 does not match but entry 1 does, the
    ''' result is 1. If nothing matches, the function falls through and returns the Long default 0,
    ''' so no match looks the same as a match on entry 0.
    ''' </summary>
    Private Function indexZei(ByRef meiDataCntR As ArrayList, ByVal strDate As String) As Long
        Dim i As Integer
        Try
            For i = 0 To meiDataCntR.Count - 1 Step 1
                If strDate >= meiDataCntR(i).zeiStart And strDate <= meiDataCntR(i).zeiEnd Then
                    indexZei = i
                    Exit Function
                End If
            Next i
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Function viewInt() As Boolean
        Try
            ' Columns.Clear comes first so that calling viewInt again rebuilds the columns instead
            ' of adding a second set. The function either returns True or throws.
            With shi_header
                .CheckBoxes = True
                .Columns.Clear()
                .Width = 745
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True
                .Columns.Add("コード", 70, HorizontalAlignment.Right)
                .Columns.Add("仕入先名", 170, HorizontalAlignment.Left)
                .Columns.Add("前月残", 70, HorizontalAlignment.Right)
                .Columns.Add("支払額", 70, HorizontalAlignment.Right)
                .Columns.Add("差引額", 70, HorizontalAlignment.Right)
                .Columns.Add("仕入額", 70, HorizontalAlignment.Right)
                .Columns.Add("消費税", 70, HorizontalAlignment.Right)
                .Columns.Add("当月残", 70, HorizontalAlignment.Right)
                .Columns.Add("約定", 50, HorizontalAlignment.Left)
                .Columns.Add("税", 30, HorizontalAlignment.Center)
            End With

            With shi_meisai
                .Columns.Clear()
                .Width = 745
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True
                .Columns.Add("伝票日付", 70, HorizontalAlignment.Right)
                .Columns.Add("伝票No", 70, HorizontalAlignment.Right)
                .Columns.Add("取引", 50, HorizontalAlignment.Left)
                .Columns.Add("商品名など", 150, HorizontalAlignment.Left)
                .Columns.Add("数量", 50, HorizontalAlignment.Right)
                .Columns.Add("単位", 50, HorizontalAlignment.Left)
                .Columns.Add("単価", 60, HorizontalAlignment.Right)
                .Columns.Add("金額", 70, HorizontalAlignment.Right)
                .Columns.Add("税", 30, HorizontalAlignment.Center)
                .Columns.Add("支払額", 70, HorizontalAlignment.Right)
                .Columns.Add("差引額", 70, HorizontalAlignment.Right)
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Sub shi_meisai_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles shi_meisai.DoubleClick
        Dim mydata As New ArrayList
        Dim i As Integer = 0
        Dim row_flg, errval_sub As String
        Dim particularName As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem
        Try

            ' Nothing happens without a selection. Rows whose third column is empty are also
            ' ignored, because a VB string compared with Nothing treats Nothing as "".
            If shi_meisai.SelectedItems.Count > 0 Then
                If Not (frmInpDen.Visible) Then

                    particularName = shi_meisai.SelectedItems(0)
                    If particularName.SubItems(2).Text <> Nothing Then

                        ' mydata is rebuilt from FZ50ArrayList on every double-click. The list row
                        ' index minus one picks the matching entry, so the first list row has no
                        ' entry of its own. For example, selecting list row 3 reads mydata(2).
                        If 伝票明細再編成(FZ50ArrayList, mydata) Then
                            i = CInt(shi_meisai.SelectedItems(0).Index.ToString) - 1
                            ' A row whose FZ50010R is "3" opens the voucher with flag "2". Every
                            ' other row opens it with flag "3".
                            If mydata(i).FZ50010R = "3" Then
                                row_flg = "2"
                            Else
                                row_flg = "3"
                            End If
                            ' 伝票DispMain returns a non-empty string only to report an error, and
                            ' that string is passed on to errProc.
                            errval_sub = 伝票DispMain(mydata(i).FZ50050R, row_flg)


                            If errval_sub <> Nothing Then
                                errProc("frmshMoto-shi_meisai_DoubleClick", errval_sub)
                            End If
                        End If
                    End If
                Else
                    MsgBox("伝票入力フォーム起動中の為表示できません", MsgBoxStyle.Exclamation, "仕入先元帳")
                End If
            End If
        Catch ex As Exception
            errProc("frmshMoto-shi_meisai_DoubleClick", ex.ToString)
        End Try
    End Sub
    Private Sub shi_meisai_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles shi_meisai.MouseDown
        Dim particularName As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem
        Try
            If shi_meisai.SelectedItems.Count > 0 Then
                particularName = shi_meisai.SelectedItems(0)
                ' Shows the double-click hint only for rows that the DoubleClick handler would act
                ' on. When nothing is selected, the status text is left unchanged.
                If particularName.SubItems(2).Text <> Nothing Then
                    ShelfNeo.ToolStripStatusLabelOp.Text = "ダブルクリックで伝票明細を表示します"
                Else
                    ShelfNeo.ToolStripStatusLabelOp.Text = Nothing
                End If
            End If
        Catch ex As Exception
            errProc("frmshMoto-shi_meisai_MouseDown", ex.ToString)
        End Try
    End Sub

    Private Sub shi_meisai_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles shi_meisai.MouseLeave
        Try
            ' Clears the hint shown by MouseDown so it does not stay after the pointer leaves the
            ' list.
            ShelfNeo.ToolStripStatusLabelOp.Text = Nothing
        Catch ex As Exception
            errProc("frmshMoto-shi_meisai_MouseLeave", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds Search, a Print drop-down holding Print and Preview, Excel, a separator and Close to
    ''' the given strip, then attaches the click handlers. Each call attaches the handlers again, so
    ''' repeated calls make every click run its handler more than once. A missing icon file makes
    ''' the Bitmap constructor throw, which skips the remaining items and reports the error through
    ''' errProc.
    ''' </summary>
    Private Sub toolStripMenuSet(ByVal toolStripName As ToolStrip)
        Try
            With toolStripItemSearch
                .Text = "検索(&S)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/page_find.gif")
            End With
            toolStripName.Items.Add(toolStripItemSearch)

            toolStripItemPrint.Text = "印刷(&I)"
            toolStripItemPrintPreView.Text = "プレビュー(&V)"

            With toolStripDropDownPrint
                .Text = "印刷(&P)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_print.gif")
                .DropDownItems.Add(toolStripItemPrint)
                .DropDownItems.Add(toolStripItemPrintPreView)
            End With
            toolStripName.Items.Add(toolStripDropDownPrint)

            With toolStripItemExcel
                .Text = "エクセル(&X)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/table.gif")
            End With
            toolStripName.Items.Add(toolStripItemExcel)
            toolStripName.Items.Add(toolStripSep)

            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_stop.gif")
            End With
            toolStripName.Items.Add(toolStripItemEnd)

            AddHandler toolStripItemSearch.Click, AddressOf toolstripSearch_Click
            AddHandler toolStripItemPrint.Click, AddressOf toolstripPrintPut_Click
            AddHandler toolStripItemPrintPreView.Click, AddressOf toolstripPrintPreView_Click
            AddHandler toolStripItemExcel.Click, AddressOf toolstripExcel_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click

        Catch ex As Exception
            errProc("frmNpShMoto-toolStripMenuSet", ex.ToString)
        End Try
    End Sub
End Class
