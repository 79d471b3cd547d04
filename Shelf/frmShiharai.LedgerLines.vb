' Handles the payment ledger's detail list and builds the form's tool strip. Double-clicking a
' detail row whose third column has text rebuilds a working list from FZ50ArrayList and opens the
' slip for the matching entry through 伝票DispMain. If frmInpDen is visible, a message is shown
' instead. Mouse down and mouse leave set or clear a hint in ShelfNeo's status label.
' toolStripMenuSet fills a given ToolStrip with search, print, Excel and close items and wires
' their click handlers, and every handler reports exceptions to errProc with the form and method
' name.
Partial Public Class frmShiharai
    Inherits System.Windows.Forms.Form

    'ツールストリップ

    ''' <summary>
    ''' 伝票の表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub har_meisai_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles har_meisai.DoubleClick
        Dim als_WRK_ArrayList As New ArrayList
        Dim lii_WRK_bangou As Integer = 0
        Dim lii_WRK_denpyoukbn As String = Nothing
        Dim ls_Err As String = Nothing
        Dim lip_select As New ListViewItem
        Try
            If har_meisai.SelectedItems.Count > 0 Then
                If frmInpDen.Visible = False Then
                    lip_select = har_meisai.SelectedItems.Item(0)
                    '記事以外をダブルクリックした時は処理
                    If lip_select.SubItems(2).Text <> Nothing Then
                        ' 伝票明細再編成 gets FZ50ArrayList and the empty working list. Only when it
                        ' returns True is an entry read from the working list and its slip opened.
                        If 伝票明細再編成(FZ50ArrayList, als_WRK_ArrayList) Then
                            ' Working-list entries sit one position below the list view rows, so
                            ' the row at index 3 reads entry 2.
                            lii_WRK_bangou = CInt(har_meisai.SelectedItems.Item(0).Index.ToString) - 1

                            '仕入の場合
                            If als_WRK_ArrayList(lii_WRK_bangou).FZ50010R = "3" Then
                                lii_WRK_denpyoukbn = "2"
                            Else
                                ' Any FZ50010R value other than "3" passes slip kind "3", while
                                ' "3" maps to kind "2".
                                lii_WRK_denpyoukbn = "3"
                            End If

                            ' FZ50050R is converted to Long and used as the slip number. A
                            ' non-Nothing string returned by 伝票DispMain is treated as an error
                            ' message and passed to errProc.
                            ls_Err = 伝票DispMain(CLng(als_WRK_ArrayList(lii_WRK_bangou).FZ50050R), lii_WRK_denpyoukbn)

                            If ls_Err <> Nothing Then
                                errProc(CStr("frmShiharai-har_meisai_DoubleClick"), ls_Err)
                            End If
                        End If
                    End If
                Else
                    ' No slip is opened while the slip entry form is visible.
                    MsgBox("伝票入力フォーム起動中の為表示できません", MsgBoxStyle.Exclamation, "支払台帳")
                End If
            End If
        Catch ex As Exception
            errProc(CStr("frmShiharai-har_meisai_DoubleClick"), ex.ToString)
        End Try
    End Sub

    Private Sub har_meisai_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles har_meisai.MouseDown
        Dim lip_select As New ListViewItem
        Try
            If har_meisai.SelectedItems.Count > 0 Then
                lip_select = har_meisai.SelectedItems.Item(0)
                ' Uses the same third-column test as the double-click handler, so the hint appears
                ' only for rows that double-click will act on.
                If lip_select.SubItems(2).Text <> Nothing Then
                    ShelfNeo.ToolStripStatusLabelOp.Text = "ダブルクリックで伝票明細を表示します"
                Else
                    ShelfNeo.ToolStripStatusLabelOp.Text = Nothing
                End If
            End If
        Catch ex As Exception
            errProc(CStr("frmShiharai-har_meisai_MouseDown"), ex.ToString)
        End Try
    End Sub

    Private Sub har_meisai_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles har_meisai.MouseLeave
        Try
            ' Clears the hint so it does not remain after the pointer leaves the list.
            ShelfNeo.ToolStripStatusLabelOp.Text = Nothing
        Catch ex As Exception
            errProc(CStr("frmShiharai-har_meisai_MouseLeave"), ex.ToString)
        End Try
    End Sub

    Private Sub toolStripMenuSet(ByVal toolStripName As System.Windows.Forms.ToolStrip)
        Try
            With toolStripItemSearch
                .Text = "検索(&S)"
                ' Icons are loaded from the icons folder under the application path. If a file
                ' fails to load, the Bitmap constructor throws and the Catch skips the remaining
                ' items and all handler wiring.
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/page_find.gif")
            End With
            toolStripName.Items.Add(toolStripItemSearch)

            ' Print and preview get text only and go into the print drop-down rather than directly
            ' onto the strip.
            toolStripItemPrint.Text = "印刷(&I)"
            toolStripItemPrintPreView.Text = "プレビュー(&V)"

            With toolStripDropDownPrint
                .Text = "印刷(&P)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_print.gif")
                .DropDownItems.Add(toolStripItemPrint)
                .DropDownItems.Add(toolStripItemPrintPreView)
            End With
            toolStripName.Items.Add(toolStripDropDownPrint)

            '-----------------------------------------------------------------
            With toolStripItemExcel
                .Text = "エクセル(&X)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/table.gif")
            End With
            toolStripName.Items.Add(toolStripItemExcel)
            '-----------------------------------------------------------------
            toolStripName.Items.Add(toolStripSep)
            '-----------------------------------------------------------------
            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_stop.gif")
            End With
            toolStripName.Items.Add(toolStripItemEnd)

            ' Handlers are attached after all items are added. AddHandler adds a handler on every
            ' call, so running this method twice would add the items again and fire each click
            ' handler twice.
            AddHandler toolStripItemSearch.Click, AddressOf toolstripSearch_Click
            AddHandler toolStripItemPrint.Click, AddressOf toolstripPrintPut_Click
            AddHandler toolStripItemPrintPreView.Click, AddressOf toolstripPrintPreView_Click
            AddHandler toolStripItemExcel.Click, AddressOf toolstripExcel_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click
        Catch ex As Exception
            errProc(CStr("frmShiharai-toolStripMenuSet"), ex.ToString)
        End Try
    End Sub

End Class
