' Converts received delivery records into rows for the harView list and shows them with a
' grand-total row at the end. harMoDataEdit rebuilds the form's FZ50Edit list from FZ50ArrayList,
' summing each record's FZ50200R, and appends a summary record. harDispFunc then reads FZ50Edit
' and fills harView, so it only shows current data when run after that rebuild. shiFT50Set copies
' one record into a typed FZ50TYPE, and all three methods rethrow any error to the caller.
Option Strict Off
Option Explicit On
Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form

#Region "受領ファイル変換"
#Region "配列にセット処理"
    ''' <summary>
    ''' 配列にセット処理
    ''' </summary>
    Private Sub shiFT50Set(ByVal i As Long, ByRef FZ50ArrayList As ArrayList, ByRef FZ50Edit As ArrayList)
        Try

            ' Each field is read late-bound and converted with CStr, CLng, CInt or CSng, so a
            ' value that cannot be converted (for example non-numeric text in a numeric field)
            ' throws before the record reaches FZ50Edit.
            Dim ft50tpye As New FETCHCLS.FZ50TYPE
            ft50tpye.FZ50010R = CStr(FZ50ArrayList(CInt(i)).FZ50010R)       'ヘッダーコード
            ft50tpye.FZ50020R = CStr(FZ50ArrayList(CInt(i)).FZ50020R)       '納品書NO
            ft50tpye.FZ50030R = CStr(FZ50ArrayList(CInt(i)).FZ50030R)       '商品コード
            ft50tpye.FZ50040R = CStr(FZ50ArrayList(CInt(i)).FZ50040R)       'サイン
            ft50tpye.FZ50050R = CLng(FZ50ArrayList(CInt(i)).FZ50050R)       '納品数
            ft50tpye.FZ50060R = CInt(FZ50ArrayList(CInt(i)).FZ50060R)       '自患区分
            ft50tpye.FZ50070R = CStr(FZ50ArrayList(CInt(i)).FZ50070R)       '取引先コード
            ft50tpye.FZ50080R = CStr(FZ50ArrayList(CInt(i)).FZ50080R)       '取引先名
            ft50tpye.FZ50090R = CStr(FZ50ArrayList(CInt(i)).FZ50090R)       '店別納品先コード
            ft50tpye.FZ50100R = CStr(FZ50ArrayList(CInt(i)).FZ50100R)       '納品日
            ft50tpye.FZ50110R = CStr(FZ50ArrayList(CInt(i)).FZ50110R)       '発注率
            ft50tpye.FZ50120R = CStr(FZ50ArrayList(CInt(i)).FZ50120R)       'レベル区分
            ft50tpye.FZ50140R = CStr(FZ50ArrayList(CInt(i)).FZ50130R)
            ft50tpye.FZ50140R = CStr(FZ50ArrayList(CInt(i)).FZ50140R)       '商品名
            ft50tpye.FZ50150R = CStr(FZ50ArrayList(CInt(i)).FZ50150R)       '非売区分
            ft50tpye.FZ50160R = CStr(FZ50ArrayList(CInt(i)).FZ50160R)       '店出荷単位
            ft50tpye.FZ50170R = CStr(FZ50ArrayList(CInt(i)).FZ50170R)       'レベル
            ft50tpye.FZ50180R = CSng(FZ50ArrayList(CInt(i)).FZ50180R)       '入数
            ft50tpye.FZ50190R = CSng(FZ50ArrayList(CInt(i)).FZ50190R)       'ケース数
            ft50tpye.FZ50200R = CLng(FZ50ArrayList(CInt(i)).FZ50200R)       '本部出荷数
            ft50tpye.FZ50210R = CSng(FZ50ArrayList(CInt(i)).FZ50210R)       '金額
            ft50tpye.FZ50220R = CLng(FZ50ArrayList(CInt(i)).FZ50220R)       '発注金額
            ft50tpye.FZ50230R = CStr(FZ50ArrayList(CInt(i)).FZ50230R)       'サイズ
            ft50tpye.FZ50240R = CStr(FZ50ArrayList(CInt(i)).FZ50240R)       '種別区分(温度帯）
            ft50tpye.FZ50250R = CStr(FZ50ArrayList(CInt(i)).FZ50250R)       '架単1
            ft50tpye.FZ50260R = CStr(FZ50ArrayList(CInt(i)).FZ50260R)       '架単2
            ft50tpye.FZ50270R = CStr(FZ50ArrayList(CInt(i)).FZ50270R)       '架単3

            ' The copy is appended to the end of FZ50Edit, so callers that loop over ascending i
            ' keep the source order.
            FZ50Edit.Add(ft50tpye)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "ｈａｒディスプレイ設定処理"
    ''' <summary>
    ''' ｈａｒディスプレイ設定処理
    ''' </summary>
    ''' <returns>True</returns>
    Private Function harDispFunc(ByRef FT10ArrayList As ArrayList, ByRef FT10IndexArray As ArrayList) As Boolean

        Dim i As Integer = 0
        Dim j As Long = 0
        Dim cnt As Long = 0
        ' Redcnt holds the remainder used to pause every 300 rows.
        Dim Redcnt As Single

        Try

            ' When FZ50Edit is empty, harView is neither cleared nor refilled, so any rows already
            ' shown stay visible.
            If FZ50Edit.Count <> 0 Then

                With harView
                    .Items.Clear()
                    For i = 0 To FZ50Edit.Count - 1
                        Dim lsi As New ListViewItem
                        ' A string compared with Nothing in VB is also equal when it is empty, so
                        ' records with an empty FZ50010R take the total-row branch too, like the
                        ' summary record from harMoDataEdit, which never sets this field.
                        If FZ50Edit(i).FZ50010R <> Nothing Then
                            If FZ50Edit(i).FZ50060R = 1 Then
                                lsi.Text = CStr(FZ50Edit(i).FZ50030R)
                                ' FT10IndexArray and FT10ArrayList are parallel lists, and the
                                ' position of FZ50070R in the first picks the FT10030R shown from
                                ' the second. A code that is not found gives -1 and a blank cell.
                                j = FT10IndexArray.IndexOf(FZ50Edit(i).FZ50070R)
                                If j <> -1 Then
                                    lsi.SubItems.Add(FT10ArrayList(CInt(j)).FT10030R)
                                Else
                                    lsi.SubItems.Add("")
                                End If
                            Else
                                lsi.Text = ""
                                lsi.SubItems.Add("")
                            End If
                            ' Sub-items must be added in this order, because each one fills the
                            ' next column of harView.
                            lsi.SubItems.Add(FZ50Edit(i).FZ50050R)
                            lsi.SubItems.Add(COMMONMDL.hName(CStr(FZ50Edit(i).FZ50020R)))    '納品書NO
                            lsi.SubItems.Add(FZ50Edit(i).FZ50230R)                          '規格
                            lsi.SubItems.Add(Format(FZ50Edit(i).FZ50200R, "#,##0"))         '数量
                            lsi.SubItems.Add(FZ50Edit(i).FZ50240R)
                            lsi.SubItems.Add(FZ50Edit(i).FZ50120R)
                            lsi.SubItems.Add(FZ50Edit(i).FZ50140R)
                            .Items.Add(lsi)
                        Else
                            ' The summary row leaves most columns blank and shows only the first
                            ' 10 characters of its label and the formatted total.
                            lsi.Text = ""
                            lsi.SubItems.Add(Strings.Left(CStr(FZ50Edit(i).FZ50140R), 10))  '商品名
                            lsi.SubItems.Add("")
                            lsi.SubItems.Add("")
                            lsi.SubItems.Add("")
                            lsi.SubItems.Add(Format(FZ50Edit(i).FZ50200R, "#,##0"))         '数量
                            lsi.BackColor = Color.AliceBlue
                            .Items.Add(lsi)
                        End If

                        cnt += 1
                        ' The UI is pumped only when cnt is an exact multiple of 300. For example,
                        ' it pumps at 300 and 600 but not at 301.
                        If cnt >= 300 Then
                            Redcnt = cnt Mod 300
                            If Redcnt = 0 Then
                                Application.DoEvents()
                                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                            End If
                        End If

                    Next i

                    ' The count includes the summary row, so 20 data records plus the total give
                    ' 21 and the wider width of 739.
                    If FZ50Edit.Count > 20 Then
                        .Width = 739
                    Else
                        .Width = 725
                    End If

                    .Focus()
                End With

            End If

            ' The function returns True on every path that does not throw.
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "ｈａｒディスプレイ設定処理"
    ''' <summary>
    ''' ｈａｒディスプレイ設定処理
    ''' </summary>
    ''' <returns>True</returns>
    Private Function harMoDataEdit() As Boolean

        Dim i As Long = 0
        Dim j As Long = 0
        Dim total As Long = 0

        Try
            ' FZ50Edit is cleared first, so each call rebuilds the list rather than adding to the
            ' previous one.
            FZ50Edit.Clear()

            ' When there are no source records, no summary row is added either, and FZ50Edit stays
            ' empty.
            If FZ50ArrayList.Count <> 0 Then
                For i = 0 To FZ50ArrayList.Count - 1
                    Call harFT50Set(i, FZ50ArrayList, FZ50Edit)
                    ' The total sums the raw FZ50200R values. For example, 12 and 30 give 42, and
                    ' a total of 1234 is later shown as 1,234.
                    total += FZ50ArrayList(CInt(i)).FZ50200R
                Next i

                ' The summary record sets only FZ50140R and FZ50200R. It is added after all data
                ' records, so it is always the last row.
                Dim tp As New FETCHCLS.FZ50TYPE
                tp.FZ50140R = "◆◇ 合計 ◇◆"
                tp.FZ50200R = total
                FZ50Edit.Add(tp)

            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#End Region
End Class
