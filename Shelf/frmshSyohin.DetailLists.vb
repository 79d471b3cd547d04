' Builds the form's three ListView displays, tk_meisai, sy_header and sy_meisai, and provides two
' helpers that sum received amounts. The two detail builders first call xyLafSet(-1) to prepare
' FT47ArrayList, then load a master table into a key list that runs parallel to the fetched
' records, so each row's code can be mapped to a master name. In FT47ArrayList the last row is
' treated as the total: it is tinted, and every row's share is measured against it. The header
' builder takes its rows from the caller and measures each row's share against the sum that 商品仕入合計
' returns. Every builder rethrows any exception, so its Boolean result is True whenever it
' returns.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Partial Public Class frmshSyohin
    Inherits System.Windows.Forms.Form

    '-------------------------------
    '納品書　単品表示リスト作成Fuction
    '-------------------------------
    Private Function tk_meisai_DispFunc() As Boolean
        ' Rebuilds tk_meisai from FT47ArrayList, one list row per entry, keyed by xySyCode against
        ' the FS30 records.
        Dim i As Integer = 0
        Dim j As Long = 0
        ' Index of FT47's last row, which acts as the total row: its xyRuri is the denominator for
        ' every row's share, and the row is tinted AliceBlue.
        Dim lastXY As Long
        Dim last_uri As Single = 0
        ' Holds the fetched FS30 records; FT10_Find holds only their FS30010R keys in the same
        ' order, so an IndexOf position in FT10_Find is also the position of the matching record
        ' here.
        Dim z_ArrayList As System.Collections.ArrayList
        Dim sqlstr As String = Nothing
        Dim FT10_Find As System.Collections.ArrayList
        Dim xycode_find As Long

        'レコードがない時は、すぐ抜ける
        z_ArrayList = New System.Collections.ArrayList
        FT10_Find = New System.Collections.ArrayList
        xycode_find = 0
        lastXY = 0

        Try
            ' FT47ArrayList is read only after xyLafSet(-1) succeeds; when it reports False the
            ' list is left as it was and the method still returns True.
            If xyLafSet(-1) = False Then
                Return True
            End If
            ' Set before the empty check, so on an empty list it is -1, but the method returns
            ' before any row uses it.
            lastXY = FT47ArrayList.Count - 1

            'シェルフコードの読み込み
            sqlstr = "select * from FS30 order by FS30010"
            ' If the fetch returns False, FT10_Find stays empty and every row falls through to the
            ' total label below.
            If FETCHCLS.fetchFS30(sqlstr, z_ArrayList) = True Then
                For j = 0 To z_ArrayList.Count - 1
                    FT10_Find.Add(z_ArrayList.Item(j).FS30010R)
                Next
            End If


            If FT47ArrayList.Count = 0 Then
                Return True
            End If

            With tk_meisai '納品書表示
                .Items.Clear()
                For i = 0 To FT47ArrayList.Count - 1
                    Dim objListItem As New System.Windows.Forms.ListViewItem
                    objListItem.Text = FT47ArrayList.Item(i).xySyCode 'シェルフコード
                    ' A code with no FS30 key gets the total label in the name column, not a name.
                    xycode_find = FT10_Find.IndexOf(FT47ArrayList.Item(i).xySyCode)
                    If xycode_find <> -1 Then
                        objListItem.SubItems.Add(z_ArrayList.Item(xycode_find).FS30030R) 'シェルフ名
                    Else
                        objListItem.SubItems.Add("◆◇　合計　◇◆")
                    End If

                    ' Rows without an xyCode leave ordered quantity, received count and unit price
                    ' blank, but still show both amounts.
                    If FT47ArrayList.Item(i).xyCode <> Nothing Then
                        objListItem.SubItems.Add(Format(FT47ArrayList.Item(i).xyMsu, COMMONMDL.editSu(0))) '注文数量
                    Else
                        objListItem.SubItems.Add("") '注文数量
                    End If
                    objListItem.SubItems.Add(Format(FT47ArrayList.Item(i).xyMuri, "#,##0")) '注文単価
                    If FT47ArrayList.Item(i).xyCode <> Nothing Then
                        objListItem.SubItems.Add(Format(FT47ArrayList.Item(i).xyRsu, COMMONMDL.editSu(0))) '受領数
                    Else
                        objListItem.SubItems.Add("") '受領数
                    End If
                    objListItem.SubItems.Add(Format(FT47ArrayList.Item(i).xyRuri, "#,##0")) '受領
                    ' Share of the total row's received amount, for example 2,500 against a
                    ' last-row 10,000 gives 25.00; a zero on either side yields 0 instead of
                    ' dividing.
                    If FT47ArrayList.Item(i).xyRuri <> 0 And FT47ArrayList.Item(lastXY).xyRuri <> 0 Then
                        last_uri = FT47ArrayList.Item(i).xyRuri / FT47ArrayList.Item(lastXY).xyRuri * 100
                    Else
                        last_uri = 0
                    End If
                    objListItem.SubItems.Add(Format(last_uri, "###0.00"))

                    ' The total row's per-unit cell stays blank; other rows show received amount
                    ' over received count, for example 10,000 / 40 = 250.00.
                    If FT47ArrayList.Count - 1 <> i Then
                        If FT47ArrayList.Item(i).xyRsu <> 0 And FT47ArrayList.Item(i).xyRuri <> 0 Then
                            last_uri = FT47ArrayList.Item(i).xyRuri / FT47ArrayList.Item(i).xyRsu
                        Else
                            last_uri = 0
                        End If
                        objListItem.SubItems.Add(Format(last_uri, "###0.00"))
                    Else
                        objListItem.SubItems.Add("")
                    End If
                    If FT47ArrayList.Item(i).xyCode <> Nothing Then
                        objListItem.SubItems.Add(Format(FT47ArrayList.Item(i).xyTanka, "#####0.00"))    '単価
                    Else
                        objListItem.SubItems.Add("")                                                 '単価
                    End If

                    If i = FT47ArrayList.Count - 1 Then
                        objListItem.BackColor = System.Drawing.Color.AliceBlue
                    End If

                    .Items.Add(objListItem)

                Next
            End With

            ' Lists of 12 or more rows get width 749; shorter lists get 735.
            If FT47ArrayList.Count >= 12 Then
                tk_meisai.Width = 749
            Else
                tk_meisai.Width = 735
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sums tkRuri over the list, using the function name as the accumulator; it starts at 0, so an
    ''' empty list returns 0.
    ''' </summary>
    Private Function 仕入合計(ByVal FT10ArrayList As System.Collections.ArrayList) As Long
        Dim i As Integer = 0

        Try
            For i = 0 To FT10ArrayList.Count - 1
                仕入合計 = 仕入合計 + FT10ArrayList.Item(i).tkRuri
            Next
            Return 仕入合計


        Catch ex As Exception
            Throw

        End Try
    End Function
    '-------------------------------
    '仕入見出　表示リスト作成Fuction
    '-------------------------------
    Private Function sy_header_DispFunc(ByRef FS30ArrayList As System.Collections.ArrayList) As Boolean
        ' Fills sy_header with one row per FS30ArrayList entry; here the share is taken against
        ' the sum of all entries, not against a total row.
        Dim j As Integer = 0
        Dim last_uri As Single = 0
        Dim lastKei As Long

        ' Runs before the Try, so a failure here happens before the wait cursor is set and is not
        ' covered by the Finally.
        lastKei = 商品仕入合計(FS30ArrayList)
        Try
            ' The Finally restores the default cursor on every exit from the Try, including the
            ' early return on an empty list.
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            If FS30ArrayList.Count = 0 Then
                Return True
            End If

            With sy_header
                .Items.Clear()
                For j = 0 To FS30ArrayList.Count - 1
                    ' Items(j) addressing on the next lines depends on Clear having emptied the
                    ' list, so the j-th Add lands at index j; each row uses image index 0.
                    .Items.Add(FS30ArrayList.Item(j).syCode, 0) 'シェルフコード
                    .Items(j).SubItems.Add(FS30ArrayList.Item(j).syName) 'シェルフ名
                    .Items(j).SubItems.Add(Format(FS30ArrayList.Item(j).syMsu, COMMONMDL.editSu(0))) '注文数量
                    .Items(j).SubItems.Add(Format(FS30ArrayList.Item(j).syMuri, "#,##0")) '注文小計
                    .Items(j).SubItems.Add(Format(FS30ArrayList.Item(j).syRsu, COMMONMDL.editSu(0))) '受領数
                    .Items(j).SubItems.Add(Format(FS30ArrayList.Item(j).syRuri, "#,##0")) '受領小計
                    ' For example, syRuri values of 3,000 and 1,000 give lastKei 4,000 and shares
                    ' of 75.00 and 25.00; a zero amount or zero sum gives 0.
                    If FS30ArrayList.Item(j).syRuri <> 0 And lastKei <> 0 Then
                        last_uri = FS30ArrayList.Item(j).syRuri / lastKei * 100
                    Else
                        last_uri = 0
                    End If
                    .Items(j).SubItems.Add(Format(last_uri, "###0.00"))
                    ' Unlike the detail lists, every header row, the last one included, gets a
                    ' per-unit value.
                    If FS30ArrayList.Item(j).syRsu <> 0 And FS30ArrayList.Item(j).syRuri <> 0 Then
                        last_uri = FS30ArrayList.Item(j).syRuri / FS30ArrayList.Item(j).syRsu
                    Else
                        last_uri = 0
                    End If
                    .Items(j).SubItems.Add(Format(last_uri, "###0.00"))

                Next
            End With
            ' The header widens at 5 rows, where the detail lists widen at 12.
            If FS30ArrayList.Count >= 5 Then
                sy_header.Width = 749
            Else
                sy_header.Width = 735
            End If

            Return True
        Catch ex As Exception
            Throw
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Function
    '-------------------------------
    '仕入明細　単品表示リスト作成Fuction
    '-------------------------------
    Private Function sy_meisai_DispFunc() As Boolean
        ' Same layout and total-row handling as tk_meisai_DispFunc, but each row is keyed by
        ' xyCode against FT10 records and shows the product name.
        Dim j As Integer = 0
        Dim k As Long = 0
        Dim lastXY As Long
        Dim last_uri As Single = 0
        Dim z_ArrayList As System.Collections.ArrayList
        Dim sqlstr As String = Nothing
        Dim FT10_Find As System.Collections.ArrayList
        Dim xycode_find As Long

        'レコードがない時は、すぐ抜ける
        z_ArrayList = New System.Collections.ArrayList
        FT10_Find = New System.Collections.ArrayList
        xycode_find = 0
        lastXY = 0

        Try
            If xyLafSet(-1) = False Then
                Return True
            End If
            lastXY = FT47ArrayList.Count - 1

            '商品コードの読み込み
            sqlstr = "select * from FT10 where FT10010 = '1'"
            sqlstr = sqlstr & " order by FT10020"
            If FETCHCLS.fetchFT10(sqlstr, z_ArrayList) = True Then
                For k = 0 To z_ArrayList.Count - 1
                    FT10_Find.Add(z_ArrayList.Item(k).FT10020R)
                Next
            End If

            If FT47ArrayList.Count = 0 Then
                Return True
            End If

            With sy_meisai '仕入表示
                .Items.Clear()
                For j = 0 To FT47ArrayList.Count - 1
                    Dim objListItem As New System.Windows.Forms.ListViewItem
                    objListItem.Text = FT47ArrayList.Item(j).xyCode '仕入先コード
                    ' An xyCode with no matching FT10020R key gets the total label in place of a
                    ' product name.
                    xycode_find = FT10_Find.IndexOf(FT47ArrayList.Item(j).xyCode)
                    If xycode_find <> -1 Then
                        objListItem.SubItems.Add(z_ArrayList.Item(xycode_find).FT10030R) '商品名
                    Else
                        objListItem.SubItems.Add("◆◇　合計　◇◆")
                    End If

                    If FT47ArrayList.Item(j).xyCode <> Nothing Then
                        objListItem.SubItems.Add(Format(FT47ArrayList.Item(j).xyMsu, COMMONMDL.editSu(0))) '注文数量
                    Else
                        objListItem.SubItems.Add("") '注文数量
                    End If
                    objListItem.SubItems.Add(Format(FT47ArrayList.Item(j).xyMuri, "#,##0")) '注文単価
                    If FT47ArrayList.Item(j).xyCode <> Nothing Then
                        objListItem.SubItems.Add(Format(FT47ArrayList.Item(j).xyRsu, COMMONMDL.editSu(0))) '受領数
                    Else
                        objListItem.SubItems.Add("") '受領数
                    End If
                    objListItem.SubItems.Add(Format(FT47ArrayList.Item(j).xyRuri, "#,##0")) '受領
                    ' Same share rule as the delivery list: each row's received amount as a
                    ' percentage of the last row's.
                    If FT47ArrayList.Item(j).xyRuri <> 0 And FT47ArrayList.Item(lastXY).xyRuri <> 0 Then
                        last_uri = FT47ArrayList.Item(j).xyRuri / FT47ArrayList.Item(lastXY).xyRuri * 100
                    Else
                        last_uri = 0
                    End If
                    objListItem.SubItems.Add(Format(last_uri, "###0.00"))

                    ' Per-unit value for every row but the total row, which stays blank.
                    If FT47ArrayList.Count - 1 <> j Then
                        If FT47ArrayList.Item(j).xyRsu <> 0 And FT47ArrayList.Item(j).xyRuri <> 0 Then
                            last_uri = FT47ArrayList.Item(j).xyRuri / FT47ArrayList.Item(j).xyRsu
                        Else
                            last_uri = 0
                        End If
                        objListItem.SubItems.Add(Format(last_uri, "###0.00"))
                    Else
                        objListItem.SubItems.Add("")
                    End If
                    If FT47ArrayList.Item(j).xyCode <> Nothing Then
                        objListItem.SubItems.Add(Format(FT47ArrayList.Item(j).xyTanka, "#####0.00"))    '単価
                    Else
                        objListItem.SubItems.Add("")                                                '単価
                    End If

                    If j = FT47ArrayList.Count - 1 Then
                        objListItem.BackColor = System.Drawing.Color.AliceBlue
                    End If

                    .Items.Add(objListItem)

                Next
            End With

            ' Width switches at 12 rows, matching tk_meisai.
            If FT47ArrayList.Count >= 12 Then
                sy_meisai.Width = 749
            Else
                sy_meisai.Width = 735
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

    '-----------------------------------------------------------------------
    'シェルフ受領合計
    '-----------------------------------------------------------------------
    Private Function 商品仕入合計(ByVal FS30ArrayList As System.Collections.ArrayList) As Long

        ' Sums syRuri across the list into the function-name accumulator, starting at 0;
        ' sy_header_DispFunc uses the result as the share denominator.
        Dim i As Integer = 0

        Try
            For i = 0 To FS30ArrayList.Count - 1
                商品仕入合計 = 商品仕入合計 + FS30ArrayList.Item(i).syRuri
            Next
            Return 商品仕入合計

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
