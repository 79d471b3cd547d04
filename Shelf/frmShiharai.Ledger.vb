' Builds the detail ledger for one supplier row of har_header. harMeiSQL supplies the query text,
' harMeiSet runs it through fetchMei into the shared FZ50ArrayList and appends one tax line, and
' harMeisaiDispFunc draws that list into har_meisai with a running balance. The opening balance
' and the tax figures come from FT10ArrayList, which both harMeiSet and the display index by a
' har_header row's position, so that list must stay in step with the header rows. harZanSet reads
' FT10 totals for the selected supplier and the closing day in cmbDay and passes them to
' shimeHarData. The display calls harMeiSet first, so it always draws a freshly filled
' FZ50ArrayList.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmShiharai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refills har_meisai for the selected header row: a carry-forward line, then one line per kept
    ''' FZ50ArrayList entry, each ending with the running balance in column 10. Returns True even
    ''' when harMeiSet fails; in that case the list is just left empty.
    ''' </summary>
    Private Function harMeisaiDispFunc() As Boolean

        Dim crItem As ListViewItem

        Dim intCnt As Integer
        ' Running balance: starts at the row's carry-forward balance and changes with each drawn
        ' line, in list order.
        Dim Zankaku As Long
        ' Counts the lines added in the loop, leaving out the carry-forward line and any skipped
        ' rows.
        Dim intI As Integer

        Try

            intI = 0

            Zankaku = 0

            ' True limits the fetch to the selected supplier within the closing period, and -1
            ' makes harMeiSet read the selected header row itself.
            If harMeiSet(True, -1) = True Then

                ' Throws if no header row is selected, though harMeiSet has already read the same
                ' selection by this point.
                crItem = har_header.SelectedItems(0)

                Zankaku = FT10ArrayList(crItem.Index).kaizZan

                With har_meisai

                    .Items.Clear()

                    ' Carry-forward line with eleven cells and only the balance filled. Purchase
                    ' lines put their amount in column 7, payment lines in column 9, and every
                    ' line puts its balance in column 10.
                    crItem = New ListViewItem

                    crItem.Text = ""

                    crItem.SubItems.Add("")

                    crItem.SubItems.Add("")

                    crItem.SubItems.Add("【前月繰越】")

                    crItem.SubItems.Add("")

                    crItem.SubItems.Add("")

                    crItem.SubItems.Add("")

                    crItem.SubItems.Add("")

                    crItem.SubItems.Add("")

                    crItem.SubItems.Add("")

                    crItem.SubItems.Add(VB.Format(Zankaku, "#,##0"))

                    .Items.Add(crItem)

                    For intCnt = 0 To FZ50ArrayList.Count - 1

                        ' Rows that isZei accepts are left out completely: no line, no balance
                        ' change, and no count in intI.
                        If isZei(FZ50ArrayList(intCnt).FZ50120R) Then

                            GoTo NEXTINTCNT

                        End If

                        crItem = New ListViewItem

                        ' Fetched lines carry FZ50040R. The tax line appended by harMeiSet leaves
                        ' it unset, so it takes the Else branch further down.
                        If FZ50ArrayList(intCnt).FZ50040R <> Nothing Then

                            ' Slip fields show only on the row with FZ50060R = 1. With
                            ' blnMeifetch, harMeiSQL sorts rows sharing an FZ50050 value by
                            ' FZ50060.
                            If FZ50ArrayList(intCnt).FZ50060R = 1 Then

                                crItem.Text = FZ50ArrayList(intCnt).FZ50030R

                                crItem.SubItems.Add(FZ50ArrayList(intCnt).FZ50050R)

                            Else

                                crItem.Text = ""
                                crItem.SubItems.Add("")

                            End If

                            ' Type "3" lines get their name from kName using both codes, and all
                            ' other lines from hName using FZ50020R alone.
                            If FZ50ArrayList(intCnt).FZ50010R = "3" Then

                                crItem.SubItems.Add(kName(FZ50ArrayList(intCnt).FZ50010R, FZ50ArrayList(intCnt).FZ50020R))

                            Else

                                crItem.SubItems.Add(hName(FZ50ArrayList(intCnt).FZ50020R))

                            End If

                            If FZ50ArrayList(intCnt).FZ50010R = "3" Then

                                crItem.SubItems.Add(FZ50ArrayList(intCnt).FZ50140R)

                                ' Quantity and amount are both multiplied by cmpMark, so the shown
                                ' figure and the balance change carry the same sign. For example,
                                ' a balance of 10,000 and an FZ50200R of 5,000 with cmpMark 1
                                ' gives 15,000.
                                crItem.SubItems.Add(VB.Format(FZ50ArrayList(intCnt).FZ50180R * cmpMark(FZ50ArrayList(intCnt).FZ50010R, FZ50ArrayList(intCnt).FZ50020R), editSu(0)))

                                crItem.SubItems.Add(FZ50ArrayList(intCnt).FZ50160R)

                                crItem.SubItems.Add(VB.Format(FZ50ArrayList(intCnt).FZ50190R, "#####0.00"))

                                crItem.SubItems.Add(VB.Format(FZ50ArrayList(intCnt).FZ50200R * cmpMark(FZ50ArrayList(intCnt).FZ50010R, FZ50ArrayList(intCnt).FZ50020R), "#,##0"))

                                ' Only the first character of the tax name is shown.
                                crItem.SubItems.Add(VB.Left(SyzeiName(FZ50ArrayList(intCnt).FZ50170R), 1))

                                crItem.SubItems.Add("")

                                '税込計算に加算
                                Zankaku += FZ50ArrayList(intCnt).FZ50200R * cmpMark(FZ50ArrayList(intCnt).FZ50010R, FZ50ArrayList(intCnt).FZ50020R)

                            Else

                                ' Lines with any FZ50010R other than "3" put their amount in
                                ' column 9 and subtract it without cmpMark. Continuing the
                                ' example, a 3,000 line takes 15,000 down to 12,000.
                                crItem.SubItems.Add(FZ50ArrayList(intCnt).FZ50230R)

                                crItem.SubItems.Add("")
                                crItem.SubItems.Add("")

                                If FZ50ArrayList(intCnt).FZ50020R = "5" Then


                                    ' FZ50120R and FZ50240R are shown only when FZ50020R is "5",
                                    ' and a single space in either is shown as an empty cell.
                                    If FZ50ArrayList(intCnt).FZ50120R <> " " Then

                                        crItem.SubItems.Add(FZ50ArrayList(intCnt).FZ50120R)

                                    Else

                                        crItem.SubItems.Add("")

                                    End If

                                    If FZ50ArrayList(intCnt).FZ50240R <> " " Then

                                        crItem.SubItems.Add(FZ50ArrayList(intCnt).FZ50240R)

                                    Else

                                        crItem.SubItems.Add("")

                                    End If

                                Else

                                    crItem.SubItems.Add("")
                                    crItem.SubItems.Add("")

                                End If

                                crItem.SubItems.Add("")

                                crItem.SubItems.Add(VB.Format(FZ50ArrayList(intCnt).FZ50200R, "#,##0"))

                                ' Without this, the item's own style paints every cell and the
                                ' blue on column 9 is not drawn.
                                crItem.UseItemStyleForSubItems = False

                                crItem.SubItems(9).ForeColor = System.Drawing.Color.Blue

                                '税込計算から減算
                                Zankaku -= FZ50ArrayList(intCnt).FZ50200R

                            End If

                        Else

                            ' Tax line: the label goes in column 3 and the amount in column 7, is
                            ' added to the balance, and has an AliceBlue background. For example,
                            ' a kaiZei of 500 takes 12,000 to 12,500.
                            crItem.Text = ""

                            crItem.SubItems.Add("")

                            crItem.SubItems.Add("")

                            crItem.SubItems.Add(FZ50ArrayList(intCnt).FZ50140R)

                            crItem.SubItems.Add("")
                            crItem.SubItems.Add("")
                            crItem.SubItems.Add("")

                            crItem.SubItems.Add(VB.Format(FZ50ArrayList(intCnt).FZ50200R, "#,##0"))

                            crItem.SubItems.Add("")
                            crItem.SubItems.Add("")

                            '税込計算に加算
                            Zankaku = Zankaku + FZ50ArrayList(intCnt).FZ50200R

                            crItem.BackColor = System.Drawing.Color.AliceBlue

                        End If

                        ' Balance after this line's change, so the last line shows the closing
                        ' balance.
                        crItem.SubItems.Add(VB.Format(Zankaku, "#,##0"))

                        .Items.Add(crItem)

                        intI = intI + 1

NEXTINTCNT:
                    Next

                End With

                ' The list is made 14 pixels wider once 12 or more loop lines have been added.
                If intI >= 12 Then

                    har_meisai.Width = 749

                Else

                    har_meisai.Width = 735

                End If


            Else

                har_meisai.Items.Clear()

            End If

            Return True

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns a query for FZ50 rows whose FZ50010 falls between '3' and '4' as strings, leaving
    ''' out FZ50060 = 99. With blnMeifetch it keeps only dates from startDay to endDay for one
    ''' supplier code. Without it, it takes every supplier up to endDay.
    ''' </summary>
    Private Function harMeiSQL(ByRef ftoDate As fromToDate, Optional ByVal blnMeifetch As Boolean = False, Optional ByVal tkCode As String = Nothing) As String

        Dim strSQL As String = Nothing

        Try

            strSQL = "select * from FZ50 where FZ50010 between " & "'" & "3" & "'"

            strSQL = strSQL & " and " & "'" & "4" & "'"

            strSQL = strSQL & " and FZ50060 <>" & 99

            If blnMeifetch = True Then

                strSQL = strSQL & " and FZ50040 between " & "'" & ftoDate.startDay & "'"

                strSQL = strSQL & " and " & "'" & ftoDate.endDay & "'"

                ' The code is trimmed and each ' is doubled, so A'B becomes 'A''B' and stays one
                ' literal.
                strSQL = strSQL & " and FZ50070 = " & "'" & VB.Replace(VB.Trim(tkCode), "'", "''") & "'"

            Else

                strSQL = strSQL & " and FZ50040 <= " & "'" & ftoDate.endDay & "'"

            End If


            strSQL = strSQL & " order by FZ50070,FZ50040"

            If blnMeifetch = True Then

                ' These extra sort keys keep each slip's rows together inside a date, ordered by
                ' FZ50060.
                strSQL = strSQL & ",FZ50010,FZ50050,FZ50060"

            End If

            Return strSQL

        Catch ex As Exception

            Throw

        End Try

    End Function


    ''' <summary>
    ''' Same filters as harMeiSQL, except that FZ50010 has no upper bound, there is no ORDER BY, and
    ''' with blnMeifetch rows with FZ50120 = 'zeicode' are dropped.
    ''' </summary>
    Private Function harMeiCntSQL(ByRef ftoDate As fromToDate, Optional ByVal blnMeifetch As Boolean = False, Optional ByVal tkCode As String = Nothing) As String

        Dim strSQL As String = Nothing

        Try

            strSQL = "select * from FZ50 where FZ50010 >= " & "'" & "3" & "'"

            strSQL = strSQL & " and FZ50060 <>" & 99


            If blnMeifetch = True Then

                strSQL = strSQL & " and FZ50040 between " & "'" & ftoDate.startDay & "'"

                strSQL = strSQL & " and " & "'" & ftoDate.endDay & "'"

                strSQL = strSQL & " and FZ50070 = " & "'" & VB.Replace(VB.Trim(tkCode), "'", "''") & "'"

                strSQL = strSQL & " and FZ50120 <> 'zeicode'"

            Else

                strSQL = strSQL & " and FZ50040 <= " & "'" & ftoDate.endDay & "'"

            End If


            Return strSQL

        Catch ex As Exception

            Throw

        End Try

    End Function
    ''' <summary>
    ''' Queries FT10 for the selected row's code, FT10010 = '1' and the value shimeInt derives from
    ''' cmbDay.Text, and loads the result into FT10ArrayList through kaiShiemSet. It then runs
    ''' shimeHarData on that list and reports through errProc if that step fails.
    ''' </summary>
    Private Function harZanSet() As Boolean

        Dim crItem As ListViewItem
        Dim strSQL As String = Nothing

        Try

            crItem = har_header.SelectedItems(0)

            strSQL = "select FT10020,"

            strSQL = strSQL & "FT10030,"

            strSQL = strSQL & "FT10050,"

            strSQL = strSQL & "FT10060,"

            strSQL = strSQL & "FT10070,"

            strSQL = strSQL & "FT10130,"

            strSQL = strSQL & "FT10150,"

            strSQL = strSQL & "FT10160 from FT10"

            strSQL = strSQL & " where FT10010 = '1'"

            strSQL = strSQL & " and FT10110 = '" & shimeInt(cmbDay.Text) & "'"

            strSQL = strSQL & " and FT10020 = '" & VB.Replace(VB.Trim(crItem.Text), "'", "''") & "'"

            If kaiShiemSet(strSQL, FT10ArrayList, False) = True Then

                If shimeHarData(FT10ArrayList) = False Then

                    errProc("frmShiharai-harZanSet", "残高集計に失敗しました")

                End If

            End If

        Catch ex As Exception

            Throw

        End Try

    End Function
    ''' <summary>
    ''' Fills FZ50ArrayList for one header row and appends the tax line. Returns True on success and
    ''' False when the date range or the fetch fails.
    ''' </summary>
    Private Function harMeiSet(Optional ByVal blnMeifetch As Boolean = False,
                               Optional ByVal intArrayIndex As Integer = -1) As Boolean

        Dim ftoDate As New fromToDate

        Dim intCnt As Integer


        Dim crItem As ListViewItem

        Dim strSQL As String = Nothing

        Dim intArr As Integer = 0

        Dim strZei As String = Nothing

        Dim blnExecute As Boolean

        Dim dblZeiritu As Single = 0

        Try
            '日付範囲の取得
            If fromToShime(selDate, ftoDate) = False Then

                ' Jumps past Return True, so the function returns its default False.
                errProc("frmShiharai-harMeiSet", "日付範囲の取得に失敗しました。")

                GoTo ENDOFSUB

            End If

            ' -1 reads the selected row and throws if none is selected, while any other value is
            ' used directly as an FT10ArrayList index.
            If intArrayIndex = -1 Then

                crItem = har_header.SelectedItems(0)

                intArr = crItem.Index

            Else

                intArr = intArrayIndex

                ' Print and Excel fill FZ50ArrayList with each ticked supplier's lines, so the
                ' shown lines, whose double-click reads it, are cleared.
                har_meisai.Items.Clear()

            End If

            ' The rate is turned into a percentage, so 0.08 becomes 8 and strZei ends in "形式;8%".
            dblZeiritu = syouhiZei(ftoDate.startDay, False) * 100

            strZei = zeiName(FT10ArrayList(intArr).kaiZeikub, False) & "形式;" & dblZeiritu & "%"

            'SQL取得

            strSQL = harMeiSQL(ftoDate, blnMeifetch, FT10ArrayList(intArr).kaiCode)

            ' On failure the function returns False before any tax line is added.
            If fetchMei(strSQL, FZ50ArrayList) Then

                harMeiSet = True

            Else

                Return False

            End If

            blnExecute = False

            Dim strName1 As Long = 0

            blnExecute = True

            If blnExecute = True Then

                'FZ50の最後に追加
                With FZ50ArrayList

                    ' The tax line gets type "3", a label holding kaiUriZei as the taxable amount,
                    ' and kaiZei as its amount. Because FZ50040R is left unset, harMeisaiDispFunc
                    ' can tell it apart from fetched lines.
                    Dim curFZ50 As New FZ50TYPE

                    intCnt = FZ50ArrayList.Count + 1

                    curFZ50.FZ50010R = "3"

                    curFZ50.FZ50020R = "1"

                    curFZ50.FZ50120R = "【消費税】"

                    curFZ50.FZ50140R = strZei & "(課税対象" & VB.Format(FT10ArrayList(intArr).kaiUriZei, "#,##0") & ")"

                    curFZ50.FZ50200R = FT10ArrayList(intArr).kaiZei

                    FZ50ArrayList.Add(curFZ50)

                End With

            End If

            Return True
ENDOFSUB:

        Catch ex As Exception

            Throw

        End Try

    End Function

End Class
