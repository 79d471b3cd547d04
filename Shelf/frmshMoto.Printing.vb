Partial Public Class frmshMoto
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region
#Region "仕入元帳印刷"
    ''' <summary>
    ''' Returns False as soon as BeginDoc, NewPage, DrawForm, EndDoc or motoHeader reports failure,
    ''' and True once the whole document has been ended. Exceptions are passed on to the caller.
    ''' With blnPreview the finished document is previewed in frmKanriPrint; without it the document
    ''' goes straight to the printer.
    ''' </summary>
    Private Function shiMotoPrint(ByRef FT10ArrayList As ArrayList, Optional ByVal blnPreview As Boolean = False) As Boolean

        Dim i As Integer = 0 '得意先マスタより仕入先CD已外
        Dim l As Long = 0 '明細帳設定用変数
        Dim posLine As Integer = 0 '明細表印字行指標
        Dim pagecnt As Integer = 0 '頁ｶｳﾝﾀ
        Dim fncRtn As Integer = 0 '戻り値
        Dim Lgzandaka As Long = 0
        Dim surF As Single = 0 '数量(小数点有
        Dim kin As Long = 0 '金額
        Dim kazeikin As Long = 0

        ' Worked out once from the selected month and passed to every motoHeader call, so all
        ' pages show the same value.
        Dim keiMonth As String = keiM(cmbMonth.Text)
        Try
            frmKanriPrint.Text = "仕入先元帳"
            ' The file name, title and paper size must be set before BeginDoc. One document holds
            ' the pages of every supplier.
            Dim FKAIMOTO As FBR.FbReports = frmKanriPrint.管理表AxFBRX.FbReports()
            FKAIMOTO.FileName = GetAppPath() & "\FBD\KAIMOTO.fbd"
            FKAIMOTO.Title = "仕入先元帳プリンタ出力"
            FKAIMOTO.PaperName = "A4"
            fncRtn = FKAIMOTO.BeginDoc()
            If fncRtn <> 0 Then Return False
            For i = 0 To FT10ArrayList.Count - 1 '仕入先数
                ' Comparing a string with Nothing in VB treats Nothing as an empty string, so
                ' suppliers with an empty code are skipped too. They still advance the progress
                ' bar.
                If FT10ArrayList.Item(i).kaiCode <> Nothing Then
                    ' The running balance starts from the supplier's opening balance and is passed
                    ' to every header of that supplier's pages.
                    Lgzandaka = FT10ArrayList.Item(i).kaizZan
                    If motoPrint(FT10ArrayList, i) Then
                        fncRtn = FKAIMOTO.NewPage()
                        If fncRtn <> 0 Then Return False
                        ' Page numbers start again at 1 for each supplier. After the loop, pagecnt
                        ' is also used to decide whether anything was printed.
                        pagecnt = 1
                        If Not motoHeader(FT10ArrayList, i, keiMonth, pagecnt, Lgzandaka) Then
                            Return False
                        End If
                        If shMeiSet(True, i) = True Then


                            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                            posLine = 0
                            ' The detail list is read here but never filled in this method. Rows
                            ' are taken in list order, so slip grouping and the tax-row resets
                            ' below depend on that order.
                            For l = 0 To FZ50ArrayList.Count - 1

                                ' Rows whose FZ50060R is 98 are handled in the outer Else. All
                                ' other rows are either ordinary lines or rows for which isZei
                                ' returns True.
                                If FZ50ArrayList.Item(l).FZ50060R <> 98 Then

                                    If Not isZei(FZ50ArrayList.Item(l).FZ50120R) Then '領収書名,相手方科目が課税の場合は印字しない
                                        If posLine > 38 Then
                                            fncRtn = FKAIMOTO.DrawForm() '印刷の実行
                                            If fncRtn <> 0 Then Return False

                                            fncRtn = FKAIMOTO.NewPage()
                                            If fncRtn <> 0 Then Return False

                                            pagecnt = pagecnt + 1
                                            posLine = 0
                                            If Not motoHeader(FT10ArrayList, i, keiMonth, pagecnt, Lgzandaka) Then
                                                Return False
                                            End If
                                        End If
                                        ' The slip date and number appear on a slip's first line,
                                        ' and also on the first row of each new page, so a slip
                                        ' split across pages still shows them.
                                        If FZ50ArrayList.Item(l).FZ50060R = 1 Or posLine = 0 Then
                                            fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "伝票日付", FZ50ArrayList.Item(l).FZ50030R)
                                            fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "伝票番号", FZ50ArrayList.Item(l).FZ50050R)
                                        End If

                                        If FZ50ArrayList.Item(l).FZ50010R = "3" Then
                                            fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "取引", kName(FZ50ArrayList.Item(l).FZ50010R, FZ50ArrayList.Item(l).FZ50020R))
                                            fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "商品コード", FZ50ArrayList.Item(l).FZ50120R)
                                            fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "商品名", cvCharByte(FZ50ArrayList.Item(l).FZ50140R, 1, 40))

                                            ' The quantity and the amount are multiplied by
                                            ' cmpMark for the same two codes, so both columns
                                            ' carry the same sign.
                                            surF = FZ50ArrayList.Item(l).FZ50180R * cmpMark(FZ50ArrayList.Item(l).FZ50010R, FZ50ArrayList.Item(l).FZ50020R)
                                            fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "数量", Format(surF, editSu(8)))
                                            fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "単位", cvCharByte(FZ50ArrayList.Item(l).FZ50160R, 1, 6))
                                            fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "単価", String.Format("{0,9:#####0.00}", FZ50ArrayList.Item(l).FZ50190R))

                                            kin = FZ50ArrayList.Item(l).FZ50200R * cmpMark(FZ50ArrayList.Item(l).FZ50010R, FZ50ArrayList.Item(l).FZ50020R)
                                            fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "金額", String.Format("{0,11:###,###,##0}", kin))
                                            fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "税", Microsoft.VisualBasic.Left(SyzeiName(FZ50ArrayList.Item(l).FZ50170R), 1))
                                            If FZ50ArrayList.Item(l).FZ50170R = "1" Then
                                                ' kazeikin is zeroed at each slip's tax row, so the
                                                ' subtotal covers the taxable rows of that slip.
                                                kazeikin = kazeikin + (cmpMark(FZ50ArrayList.Item(l).FZ50010R, FZ50ArrayList.Item(l).FZ50020R) * FZ50ArrayList.Item(l).FZ50200R)
                                            End If
                                        Else
                                            ' Rows that are not of type "3" show hName's text and
                                            ' FZ50230R as the description, and their amount goes
                                            ' in the 入出金 column rather than 金額.
                                            fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "取引", hName(FZ50ArrayList.Item(l).FZ50020R))
                                            fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "商品名", cvCharByte(FZ50ArrayList.Item(l).FZ50230R, 1, 40))

                                            ' Only FZ50020R "5" fills the unit price, amount and
                                            ' remark columns, using the first 6 characters of
                                            ' FZ50120R.
                                            If FZ50ArrayList.Item(l).FZ50020R = "5" Then
                                                fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "単価", Microsoft.VisualBasic.Left(FZ50ArrayList.Item(l).FZ50120R, 6))
                                                fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "金額", FZ50ArrayList.Item(l).FZ50240R)
                                                fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "備考", FZ50ArrayList.Item(l).FZ50140R)
                                            End If
                                            fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "入出金", String.Format("{0,11:###,###,##0}", FZ50ArrayList.Item(l).FZ50200R))

                                        End If

                                        ' Worked example: if the balance is 10,000, a type "3" row
                                        ' with FZ50200R 2,000 and a cmpMark result of 1 gives
                                        ' 12,000. A following type "4" row of 5,000 then gives
                                        ' 7,000. Other types leave the balance unchanged.
                                        If FZ50ArrayList.Item(l).FZ50010R = "3" Then
                                            Lgzandaka = Lgzandaka + (cmpMark(FZ50ArrayList.Item(l).FZ50010R, FZ50ArrayList.Item(l).FZ50020R) * FZ50ArrayList.Item(l).FZ50200R)
                                        ElseIf FZ50ArrayList.Item(l).FZ50010R = "4" Then
                                            Lgzandaka = Lgzandaka - FZ50ArrayList.Item(l).FZ50200R
                                        End If
                                        fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "差引金額", String.Format("{0,11:###,###,##0}", Lgzandaka))

                                        ' The remark is written only on a type "3" slip's first
                                        ' line, so it appears once per slip.
                                        If FZ50ArrayList.Item(l).FZ50010R = "3" AndAlso FZ50ArrayList.Item(l).FZ50060R = 1 Then
                                            fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "備考", FZ50ArrayList.Item(l).FZ50230R)
                                        End If
                                        posLine = posLine + 1
                                    Else
                                        If chkDenZei.Checked Then
                                            If FZ50ArrayList.Item(l).FZ50200R <> 0 Then
                                                Dim kstr As String = "(課税対象" & Format(kazeikin, "#,##0") & ")" & "*"
                                                fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "商品名", kstr)
                                                fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "金額", String.Format("{0,11:###,###,##0}", cmpMark(FZ50ArrayList.Item(l).FZ50010R, FZ50ArrayList.Item(l).FZ50020R) * FZ50ArrayList.Item(l).FZ50200R))
                                            End If
                                            posLine = posLine + 1

                                        End If
                                        ' The reset happens whether or not the line was printed,
                                        ' so the next slip's subtotal starts from zero.
                                        kazeikin = 0
                                    End If
                                Else
                                    ' Type 98 rows with a zero amount print nothing and leave the
                                    ' balance unchanged. The chkKaipage break below is still
                                    ' checked for them.
                                    If FZ50ArrayList.Item(l).FZ50200R <> 0 Then
                                        If posLine > 38 Then

                                            fncRtn = FKAIMOTO.DrawForm() '印刷の実行
                                            If fncRtn <> 0 Then Return False

                                            fncRtn = FKAIMOTO.NewPage()
                                            If fncRtn <> 0 Then Return False

                                            pagecnt = pagecnt + 1
                                            posLine = 0
                                            If Not motoHeader(FT10ArrayList, i, keiMonth, pagecnt, Lgzandaka) Then
                                                Return False
                                            End If
                                        End If

                                        fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "商品名", cvCharByte(FZ50ArrayList.Item(l).FZ50140R, 1, 40))
                                        ' The amount column shows FZ50200R multiplied by cmpMark,
                                        ' while the balance on the next lines adds FZ50200R as it
                                        ' is.
                                        kin = FZ50ArrayList.Item(l).FZ50200R * cmpMark(FZ50ArrayList.Item(l).FZ50010R, FZ50ArrayList.Item(l).FZ50020R)
                                        fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "金額", String.Format("{0,11:###,###,##0}", kin))
                                        Lgzandaka = Lgzandaka + FZ50ArrayList.Item(l).FZ50200R
                                        fncRtn = FKAIMOTO.setFieldLines(posLine + 1, "差引金額", String.Format("{0,11:###,###,##0}", Lgzandaka))
                                        posLine = posLine + 1
                                    End If
                                    ' With chkKaipage on, each type 98 row ends the page, unless
                                    ' it is the list's last row. In that case the final DrawForm
                                    ' after the loop closes the page, so no empty page is added.
                                    If chkKaipage.Checked = True Then
                                        If l < FZ50ArrayList.Count - 1 Then
                                            fncRtn = FKAIMOTO.DrawForm() '印刷の実行
                                            If fncRtn <> 0 Then Return False

                                            fncRtn = FKAIMOTO.NewPage()
                                            If fncRtn <> 0 Then Return False

                                            pagecnt = pagecnt + 1
                                            posLine = 0
                                            If Not motoHeader(FT10ArrayList, i, keiMonth, pagecnt, Lgzandaka) Then
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If


                            Next
                        End If
                        ' This draws the supplier's last page. It also runs when shMeiSet returns
                        ' False, which prints a page holding only the header and the carried
                        ' balance.
                        fncRtn = FKAIMOTO.DrawForm() '印刷の実行
                        If fncRtn <> 0 Then Return False

                    End If
                End If
                barDisp("仕入先元帳", i, FT10ArrayList.Count, Nothing)
            Next
            fncRtn = FKAIMOTO.EndDoc()
            If fncRtn <> 0 Then Return False
            barDisp(Nothing, 0, 0, "仕入先元帳")
            ' pagecnt stays 0 only if no supplier passed both checks, in which case nothing is
            ' previewed or printed after EndDoc.
            If pagecnt > 0 Then
                If blnPreview Then
                    FKAIMOTO.Preview()
                    With frmKanriPrint
                        ' Shown as an MDI child of ShelfNeo, like frmDenSearch: Mono draws no caption or
                        ' close box for a form added to ShelfNeo.Controls.
                        .TopLevel = False
                        .Location = New Point(30, 30)
                        .MdiParent = ShelfNeo
                        .Show()
                        .BringToFront()
                    End With

                Else
                    FKAIMOTO.Print()
                End If
            End If
            FKAIMOTO = Nothing
            Return True '処理終了
        Catch ex As Exception
            Throw

        Finally
            ' Runs on success, on early Return False, and on exceptions, so the wait cursor set
            ' before the detail loop never stays on.
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End Try
    End Function

    Private Function motoHeader(ByRef FT10ArrayList As ArrayList, ByVal i As Integer, ByVal keiMonth As String, ByVal pCnt As Integer, ByVal lngZan As Long) As Boolean
        Dim idx As Integer = 0 '取得項目行指標
        Dim nendostr As String = Nothing '年度(西暦)
        Dim nstr As String 'その他文説
        Try
            Dim FLDefine As FBR.FbReports = frmKanriPrint.管理表AxFBRX.FbReports()
            With FLDefine
                '管理表「FBD」ファイルに移送したデータを引き渡す。
                '帳票の作成日付
                idx = .setFieldText("作成年", Now.Year)
                idx = .setFieldText("作成月", Now.Month)
                idx = .setFieldText("作成日", Now.Day)
                ' With chkKikan on, the period shows the start and end year-month taken from the
                ' four combo boxes. Otherwise it shows a single year-month followed by 月分.
                If chkKikan.Checked Then
                    nendostr = cmbNen.Text & "年" & cmbMonth.Text & "月～" & cmbtoNen.Text & "年" & cmbtoMonth.Text & "月迄"
                Else
                    nendostr = cmbNen.Text & "年" & cmbMonth.Text & "月分"
                End If
                idx = .setFieldText("処理年月", nendostr)
                idx = .setFieldText("経過月", keiMonth)
                idx = .setFieldText("ページカウンタ", pCnt)
                ' The code is padded to 13 characters so names line up across suppliers. For
                ' example, a code "A1" gives "(A1           ) " followed by the name.
                nstr = "(" & FT10ArrayList.Item(i).kaiCode.PadRight(13) & ") " & FT10ArrayList.Item(i).kaiName
                idx = .setFieldText("仕入先名", nstr)
                ' Page 1 labels the balance as brought forward from the previous month, and later
                ' pages as brought forward from the previous page. In both cases the figure is the
                ' balance passed in.
                If pCnt = 1 Then
                    idx = .setFieldLines(0, "商品名", "【前月繰越】")
                Else
                    idx = .setFieldLines(0, "商品名", "【前頁繰越】")
                End If
                idx = .setFieldLines(0, "差引金額", String.Format("{0,11:###,###,##0}", lngZan))
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region
    ''' <summary>
    ''' With blnMeifetch, the query returns one supplier's rows within startDay to endDay. Without
    ''' it, the query returns every supplier's rows up to endDay, with no lower date bound.
    ''' </summary>
    Private Function shMeiSQL(ByRef ftoDate As fromToDate, Optional ByVal blnMeifetch As Boolean = False, Optional ByVal tkCode As String = Nothing) As String
        Dim sqlState As String = Nothing 'SQLステートメント
        Try
            ' The range '3' to '4' is a string comparison, and rows with FZ50060 equal to 99 are
            ' excluded in both modes.
            sqlState = "select * from FZ50 where FZ50010" & " between '3'"
            sqlState = sqlState & " and '4'"
            sqlState = sqlState & " and FZ50060 <>" & 99

            If blnMeifetch Then '前月残高を計上しない場合
                ' Single quotes are doubled so a value stays inside its SQL literal. For example,
                ' a code O'K becomes 'O''K'. The supplier code is trimmed first, and Trim turns
                ' Nothing into an empty string.
                sqlState = sqlState & " and FZ50040 between '" & Replace(ftoDate.startDay, "'", "''") & "'"
                sqlState = sqlState & " and '" & Replace(ftoDate.endDay, "'", "''") & "'"
                sqlState = sqlState & " and FZ50070 = '" & Replace(Trim(tkCode), "'", "''") & "'"
            Else
                sqlState = sqlState & " and FZ50040 <= '" & Replace(ftoDate.endDay, "'", "''") & "'" 'Elseで処理している催事のために比較演算子='
            End If
            ' Rows always come grouped by FZ50070 and then ordered by FZ50040. In detail mode they
            ' are further ordered by FZ50010, FZ50050 and FZ50060, so a slip's lines follow one
            ' another in FZ50060 order.
            sqlState = sqlState & " order by FZ50070,FZ50040"

            If blnMeifetch Then sqlState = sqlState & ",FZ50010,FZ50050,FZ50060"

            Return sqlState
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
