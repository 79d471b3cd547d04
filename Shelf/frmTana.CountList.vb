' Fills the tanaPrintView list with one row for each stock-check record in FZ60ArrayList whose
' item code is found in zaikoArrayList, then adds a final totals row. Each row shows the item
' name, a work number looked up through FS40ArrayList, quantities, the price and three amounts.
' Both lookups use helper lists built in the same order as their source lists, so an index found
' in a helper list is valid in its source list. The three amount columns are summed in totalCnt as
' rows are added, and the totals row writes those sums into the same columns, 8 to 10. Any error
' is rethrown to the caller.
Option Strict Off
Option Explicit On

Partial Public Class frmTana
    Inherits System.Windows.Forms.Form

#Region "処理メソッド"

    ''' <summary>
    ''' 棚卸一覧表表示ファンクション
    ''' </summary>
    Private Function 棚卸一覧DispFunc() As Boolean

        Dim i As Integer

        Dim wkMeidai As ListViewItem

        ' VB starts every element at 0; indexes 0, 1 and 2 hold the on-hand, actual and difference
        ' amount totals shown in subitems 8, 9 and 10.
        Dim totalCnt(2) As Long  '合計
        Dim wkGaku1 As Single    '金額
        Dim wkGaku2 As Long      '増減金額
        Dim wkTeGaku As Long     '手持ち金額
        Dim wkJitsuGaku As Long  '実棚金額

        Dim FZ60Num As Long      '棚チェックリストのデータ数

        ' When FZ60CNT returns a value that is not positive, the amount columns use the "#,###"
        ' format, which shows zero as blank, and the difference amount is never computed.
        FZ60Num = FZ60CNT(FZ60ArrayList)

        wkGaku1 = 0

        wkGaku2 = 0

        Try
            With tanaPrintView
                .Items.Clear()

                Dim m_cnt As Long
                Dim zaiCode_list As ArrayList
                zaiCode_list = New ArrayList()
                ' Kept parallel to zaikoArrayList, so IndexOf on this list gives the matching
                ' master index; if a code appears twice, the first entry wins.
                For m_cnt = 0 To zaikoArrayList.Count - 1
                    zaiCode_list.Add(zaikoArrayList(CInt(m_cnt)).zaiCode)
                Next

                Dim s_cnt As Long
                Dim sagyouNo_list As ArrayList
                sagyouNo_list = New ArrayList()
                ' Holds the FS40010R values in FS40ArrayList order, so a record's FZ60030R can be
                ' translated to that entry's FS40020R.
                For s_cnt = 0 To FS40ArrayList.Count - 1
                    sagyouNo_list.Add(FS40ArrayList(CInt(s_cnt)).FS40010R)
                Next

                Dim indexNo As Long
                Dim sagyouIndexNo As Long

                '棚チェックリストのデータ数分計算する
                For i = 0 To FZ60ArrayList.Count - 1

                    '在庫マスターにコードが存在するか確認
                    indexNo = zaiCode_list.IndexOf(FZ60ArrayList(i).FZ60020R)

                    '在庫マスターにコードが存在する場合
                    If indexNo <> -1 Then

                        wkMeidai = New ListViewItem

                        ' 品名コード
                        wkMeidai.Text = FZ60ArrayList(i).FZ60020R
                        ' 品名
                        wkMeidai.SubItems.Add(zaikoArrayList(indexNo).zaiName)

                        sagyouIndexNo = sagyouNo_list.IndexOf(FZ60ArrayList(i).FZ60030R)

                        '棚チェックリストの作業NOが作業データに存在する場合には作業データの作業No
                        If sagyouIndexNo <> -1 Then
                            ' 作業No
                            wkMeidai.SubItems.Add(FS40ArrayList(CInt(sagyouIndexNo)).FS40020R)

                        Else
                            ' 作業No
                            wkMeidai.SubItems.Add(FZ60ArrayList(i).FZ60030R)
                        End If

                        ' 位置指定
                        wkMeidai.SubItems.Add(FZ60ArrayList(i).FZ60040R)

                        ' 手持ち数
                        wkMeidai.SubItems.Add(CStr(Format(FZ60ArrayList(i).FZ60090R, COMMONMDL.editSu(0))))

                        ' 実棚数
                        wkMeidai.SubItems.Add(CStr(Format(FZ60ArrayList(i).FZ60050R, COMMONMDL.editSu(0))))
                        ' Without this, the per-subitem colours are ignored. Subitem 5 is the
                        ' actual count, because Text counts as subitem 0.
                        wkMeidai.UseItemStyleForSubItems = False
                        wkMeidai.SubItems(5).ForeColor = Color.Blue

                        ' 増減
                        wkGaku1 = FZ60ArrayList(i).FZ60050R - FZ60ArrayList(i).FZ60090R
                        ' Actual minus on-hand: for example, an actual count of 7 and an on-hand
                        ' count of 10 give -3, which is shown in red.
                        wkMeidai.SubItems.Add(CStr(Format(wkGaku1, COMMONMDL.editSu(0))))
                        If wkGaku1 < 0 Then
                            wkMeidai.UseItemStyleForSubItems = False
                            wkMeidai.SubItems(6).ForeColor = Color.Red
                        End If

                        ' 標準価格
                        wkMeidai.SubItems.Add(CStr(Format(FZ60ArrayList(i).FZ60060R, "#####0.00")))

                        wkTeGaku = COMMONMDL.cmpDec(FZ60ArrayList(i).FZ60090R, FZ60ArrayList(i).FZ60060R)

                        ' 手持ち金額
                        wkMeidai.SubItems.Add(CStr(Format(wkTeGaku, "#,##0")))

                        wkJitsuGaku = COMMONMDL.cmpDec(FZ60ArrayList(i).FZ60050R, FZ60ArrayList(i).FZ60060R)

                        ' 実棚金額
                        If FZ60Num > 0 Then
                            wkMeidai.SubItems.Add(CStr(Format(wkJitsuGaku, "#,##0")))
                            wkMeidai.UseItemStyleForSubItems = False
                            wkMeidai.SubItems(9).ForeColor = Color.Blue
                        Else
                            wkMeidai.SubItems.Add(CStr(Format(wkJitsuGaku, "#,###")))
                        End If

                        ' 増減金額
                        If FZ60Num > 0 Then
                            ' This is the only place wkGaku2 is set, so when FZ60Num is not
                            ' positive it stays 0, and both column 10 and its total stay 0. The
                            ' red colour depends on the quantity difference wkGaku1, not on this
                            ' amount.
                            wkGaku2 = COMMONMDL.cmpDec(wkGaku1, FZ60ArrayList(i).FZ60060R)
                            wkMeidai.SubItems.Add(CStr(Format(wkGaku2, "#,##0")))
                            If wkGaku1 < 0 Then
                                wkMeidai.UseItemStyleForSubItems = False
                                wkMeidai.SubItems(10).ForeColor = Color.Red
                            End If
                        Else
                            wkMeidai.SubItems.Add(CStr(Format(wkGaku2, "#,###")))
                        End If

                        ' Records whose code is missing from the master are skipped, so they add
                        ' nothing to these totals.
                        totalCnt(0) = totalCnt(0) + wkTeGaku
                        totalCnt(1) = totalCnt(1) + wkJitsuGaku
                        totalCnt(2) = totalCnt(2) + wkGaku2

                        .Items.Add(wkMeidai)
                    End If
                Next

                ' 合計表示部
                wkMeidai = New ListViewItem
                ' Text (subitem 0) stays empty, the label goes in subitem 1, and the six blanks
                ' fill subitems 2 to 7, so the totals land in 8, 9 and 10 under their row columns.
                wkMeidai.SubItems.Add("◆◇　合計　◇◆")
                wkMeidai.SubItems.Add("")
                wkMeidai.SubItems.Add("")
                wkMeidai.SubItems.Add("")
                wkMeidai.SubItems.Add("")
                wkMeidai.SubItems.Add("")
                wkMeidai.SubItems.Add("")
                wkMeidai.SubItems.Add(CStr(Format(totalCnt(0), "#,##0")))
                If FZ60Num > 0 Then
                    wkMeidai.SubItems.Add(CStr(Format(totalCnt(1), "#,##0")))
                    wkMeidai.UseItemStyleForSubItems = False
                    wkMeidai.SubItems(9).ForeColor = Color.Blue
                Else
                    wkMeidai.SubItems.Add(CStr(Format(totalCnt(1), "#,###")))
                End If
                If FZ60Num > 0 Then
                    wkMeidai.SubItems.Add(CStr(Format(totalCnt(2), "#,##0")))
                    If totalCnt(2) < 0 Then
                        wkMeidai.UseItemStyleForSubItems = False
                        wkMeidai.SubItems(10).ForeColor = Color.Red
                    End If
                Else
                    wkMeidai.SubItems.Add(CStr(Format(totalCnt(2), "#,###")))
                End If
                .Items.Add(wkMeidai)

            End With

            ' This counts every stock-check record, including those skipped for having no master
            ' entry.
            If (FZ60ArrayList.Count >= 20) Then
                tanaPrintView.Width = 679
            Else
                tanaPrintView.Width = 665
            End If

            Return True

        Catch ex As Exception
            ' Rethrows the exception with its original stack. The function returns True on every
            ' completed run and never returns False.
            Throw
        End Try

    End Function
#End Region

End Class
