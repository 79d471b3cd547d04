' Display and validation helpers for the slip form, working on three tab pages: shiPage and
' syuPage with ten numbered rows each, and harPage with eight. DispSub copies a loaded header and
' its detail list into the header boxes and the row controls, and records dates, codes,
' quantities, prices and amounts in the Save arrays. The check functions read the same controls
' back by building names such as shiSu3, so each control name must end in its row number. The
' color helpers highlight one row and reset the others. Every Catch rethrows the exception
' unchanged.
Option Strict Off
Option Explicit On

Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data
Imports Microsoft.Win32
Imports FBRLib.FBR
Partial Public Class frmInpDen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 伝票データ読込後の画面表示処理
    ''' </summary>
    Private Function DispSub(ByRef hdTyP As FETCHCLS.hedType,
                           ByRef FZ50ArrayList As ArrayList,
                           ByVal intdenSw As Integer) As Boolean
        Dim gyoCnt As Integer = 0
        Const PROC_NAME As String = "frmInpDen-DispSub"
        Try
            ' clrSaveData runs before anything is shown. Any step that returns False is reported
            ' through errProc, and the function then leaves at once, so the rest of the screen is
            ' not filled.
            If Not clrSaveData() Then
                errProc(PROC_NAME, "ﾒﾓﾘｰｸﾘｱに失敗しました。")
                Return True
            End If

            '伝票日付表示
            If Not setNen(Me.cmbNen, hdTyP.typeDate, True, False) Then
                errProc(PROC_NAME, "伝票日付表示に失敗しました")
                Return True
            End If
            If Not setMdate(Me.cmbMonth, hdTyP.typeDate, True) Then
                errProc(PROC_NAME, "伝票日付表示に失敗しました")
                Return True
            End If
            If Not setDay(Me.cmbDay, hdTyP.typeDate) Then
                errProc(PROC_NAME, "伝票日付表示に失敗しました")
                Return True
            End If
            SaveDenDate(1) = hdTyP.typeDate

            ' D10 pads the slip number to ten digits, so 123 becomes 0000000123.
            Me.txtDenNo.Text = String.Format("{0:D10}", hdTyP.typeDenNo)    '伝票№表示
            Me.txtTrCode.Text = hdTyP.typeToriNo                            '取引先№表示
            Me.txtTrName.Text = hdTyP.typeToriName                          '取引先名表示
            Me.txtTrShime.Text = shimeChar(hdTyP.typeToriShime)
            Me.txtTrYaku.Text = strYaku(hdTyP.typeToriKaisyu)
            Me.txtTrZei.Text = zeiName(hdTyP.typeToriZei, False)
            ' Only switch 0 sets the kubGp selection from typeKub. Any other switch disables the
            ' whole group instead.
            If intdenSw = 0 Then
                trKubSet(hdTyP.typeKub)
            Else
                Me.kubGp.Enabled = False
            End If

            If intdenSw = 0 Then
                '明細部表示
                For gyoCnt = 0 To FZ50ArrayList.Count - 1
                    With Me.shiPage
                        ' Rows with no FZ50010R, or whose FZ50120R is the literal zeicode, are
                        ' skipped. Their controls keep their old text, and the Save arrays are not
                        ' written at that index.
                        If FZ50ArrayList(gyoCnt).FZ50010R <> Nothing And
                           FZ50ArrayList(gyoCnt).FZ50120R <> "zeicode" Then
                            .Controls("shiSyCode" & CStr(gyoCnt + 1)).Text = FZ50ArrayList(gyoCnt).FZ50120R    '商品コード表示Temp
                            .Controls("shiSyName" & CStr(gyoCnt + 1)).Text = FZ50ArrayList(gyoCnt).FZ50140R    '商品名表示Temp
                            .Controls("shiKikaku" & CStr(gyoCnt + 1)).Text = FZ50ArrayList(gyoCnt).FZ50150R    '規格表示Temp
                            .Controls("shiSu" & CStr(gyoCnt + 1)).Text = Format(FZ50ArrayList(gyoCnt).FZ50180R, editSu(0))       '数量表示Temp
                            .Controls("shiTan" & CStr(gyoCnt + 1)).Text = cvCharByte(FZ50ArrayList(gyoCnt).FZ50160R, 1, 6)      '単位表示Temp
                            .Controls("shiTanka" & CStr(gyoCnt + 1)).Text = Format(FZ50ArrayList(gyoCnt).FZ50190R, "#####0.00")   '単価表示Temp
                            .Controls("shiKin" & CStr(gyoCnt + 1)).Text = Format(FZ50ArrayList(gyoCnt).FZ50200R, "###,##0")      '金額表示Temp
                            ' Only the first character of the tax name is shown.
                            .Controls("shiZei" & CStr(gyoCnt + 1)).Text = Strings.Left(SyzeiName(FZ50ArrayList(gyoCnt).FZ50170R), 1)   '消費税表示Temp
                            .Controls("shiTana" & CStr(gyoCnt + 1)).Text = cvCharByte(FZ50ArrayList(gyoCnt).FZ50110R, 1, 6)      '棚番表示Temp
                            'dataを保存
                            SaveSyCode(0, gyoCnt) = FZ50ArrayList(gyoCnt).FZ50120R
                            ' Index 0 of the Save arrays holds shiPage rows. The syu branch below
                            ' writes index 1.
                            SaveSu(0, gyoCnt) = FZ50ArrayList(gyoCnt).FZ50180R
                            SaveTanka(0, gyoCnt) = FZ50ArrayList(gyoCnt).FZ50190R
                            SaveKin(0, gyoCnt) = FZ50ArrayList(gyoCnt).FZ50200R
                        End If
                    End With
                Next
                txt仕入税端数.Text = hdTyP.type税端数
                txt仕入金額端数.Text = hdTyP.type金額端数
                ' Totals are computed only after the rows and both rounding boxes have been
                ' filled, using the current tab and denDate().
                If Not totalCmp(Me.DenTab.SelectedIndex, denDate()) Then
                    errProc(PROC_NAME, "合計表示に失敗しました")
                    Return True
                End If

                ' The rate line appears only when the tax box reads 伝票. syouhiZei gives a fraction
                ' that is multiplied by 100, so 0.1 shows as (税率;10.00%) followed by the rounding
                ' label from 取引先税端数処理.
                If Me.txtTrZei.Text = "伝票" Then
                    Me.txt仕入税率.Text = "(税率;" & Format((syouhiZei(denDate(), False) * 100), "###0.00") & "%) " & 取引先税端数処理(hdTyP.type税端数)
                Else
                    Me.txt仕入税率.Text = Nothing
                End If

                ' The remark is taken from the first list element, so an empty list raises an
                ' exception here.
                Me.shiPage.Controls("shiBikoh").Text = FZ50ArrayList(0).FZ50230R   '備考表示Temp

                Me.shiPage.Controls("shiSyCode" & CStr(1)).Select()     '商品ｺｰﾄﾞにフォーカス

            ElseIf intdenSw = 1 Then
                For gyoCnt = 0 To FZ50ArrayList.Count - 1
                    If FZ50ArrayList(gyoCnt).FZ50010R <> Nothing Then
                        With Me.harPage
                            ' Payment rows are placed by the row number held in FZ50020R, not by
                            ' list position. The harBikoh and harKin controls with that suffix
                            ' must therefore exist.
                            .Controls("harBikoh" & FZ50ArrayList(gyoCnt).FZ50020R).Text = FZ50ArrayList(gyoCnt).FZ50230R
                            .Controls("harKin" & FZ50ArrayList(gyoCnt).FZ50020R).Text = Format(FZ50ArrayList(gyoCnt).FZ50200R, "###,##0")
                            ' Row 5 also fills the date, bank number and bank name in harGp, from
                            ' FZ50240R, FZ50120R and FZ50140R.
                            If FZ50ArrayList(gyoCnt).FZ50020R = "5" Then
                                Me.harGp.Controls("harTgDate").Text = FZ50ArrayList(gyoCnt).FZ50240R  '売掛日付表示Temp
                                Me.harGp.Controls("harTgNo").Text = FZ50ArrayList(gyoCnt).FZ50120R     '振込銀行№表示Temp
                                Me.harGp.Controls("harTgBkName").Text = FZ50ArrayList(gyoCnt).FZ50140R '振込銀行名表示Temp
                            End If
                        End With
                    End If
                Next
            ElseIf intdenSw = 2 Then
                For gyoCnt = 0 To FZ50ArrayList.Count - 1
                    With Me.syuPage
                        If FZ50ArrayList(gyoCnt).FZ50010R <> Nothing Then
                            ' Shipping rows use the same position-based suffixes as shiPage but
                            ' have no price, amount or tax columns.
                            .Controls("syuSyCode" & CStr(gyoCnt + 1)).Text = FZ50ArrayList(gyoCnt).FZ50120R      '商品コード表示Temp
                            .Controls("syuSyName" & CStr(gyoCnt + 1)).Text = FZ50ArrayList(gyoCnt).FZ50140R      '商品名表示Temp
                            .Controls("syuKikaku" & CStr(gyoCnt + 1)).Text = FZ50ArrayList(gyoCnt).FZ50150R      '規格表示Temp
                            .Controls("syuSu" & CStr(gyoCnt + 1)).Text = Format(FZ50ArrayList(gyoCnt).FZ50180R, editSu(0))       '数量表示Temp
                            .Controls("syuTan" & CStr(gyoCnt + 1)).Text = cvCharByte(FZ50ArrayList(gyoCnt).FZ50160R, 1, 6)      '単位表示Temp
                            .Controls("syuTana" & CStr(gyoCnt + 1)).Text = cvCharByte(FZ50ArrayList(gyoCnt).FZ50110R, 1, 6)      '棚番表示Temp
                            .Controls("syuBikoh" & CStr(gyoCnt + 1)).Text = FZ50ArrayList(gyoCnt).FZ50230R       '備考表示Temp
                            'dataを保存
                            SaveSyCode(1, gyoCnt) = FZ50ArrayList(gyoCnt).FZ50120R
                            SaveSu(1, gyoCnt) = FZ50ArrayList(gyoCnt).FZ50180R
                        End If
                    End With
                Next
                Me.syuPage.Controls("syuSyCode" & CStr(1)).Focus()
            End If

            ' This line is also reached for switch values outside 0 to 2, in which case only the
            ' header is shown.
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 明細期間から、処理開始日、処理終了日を抽出
    ''' </summary>
    ''' <param name="inpDate">入力ﾃﾞｰﾀ</param>
    ''' <param name="ftoDay">変更しても良い変数</param>
    Private Function searchDate(ByVal inpDate As String,
                        ByRef ftoDay As fromToDate) As Boolean
        Dim mdate() As String = {} '｛月,日｝
        Dim allMdate() As String = {} '月末日格納用

        Try
            ' The table of month-end days is indexed by month minus one, and February is fixed at
            ' 29.
            Dim mAry12() As String = {"31", "29", "31", "30", "31", "30", "31", "31", "30", "31", "30", "31"} '月末指定

            allMdate = mAry12
            ' inpDate must split on sMark into at least two parts, with the second a month from 1
            ' to 12. Fewer parts or any other month raise an exception, which is rethrown.
            mdate = Split(inpDate, sMark)

            ' The parts are appended to whatever startDay and endDay already hold, so any text
            ' already there stays in front.
            ftoDay.startDay = ftoDay.startDay & mdate(0) & sMark '開始年月日
            ftoDay.startDay = ftoDay.startDay & mdate(1) & sMark '開始年　月　日
            ftoDay.startDay = ftoDay.startDay & "01"

            ftoDay.endDay = ftoDay.endDay & mdate(0) & sMark '終了年月日
            ftoDay.endDay = ftoDay.endDay & mdate(1) & sMark '終了年　月　日
            ' For month 04 the end day takes allMdate(3), which is 30. The start day always ends
            ' in 01.
            ftoDay.endDay = ftoDay.endDay & allMdate(CInt(mdate(1)) - 1)

            ' Both dates go through cnvSeireki only after being assembled as year, month and day
            ' joined by sMark.
            ftoDay.startDay = cnvSeireki(ftoDay.startDay)
            ftoDay.endDay = cnvSeireki(ftoDay.endDay)

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 伝票明細の数値チェック(数量、単価、金額)ユーザーが何か数値を入れた場合はOK
    ''' </summary>
    Private Function meiNumCheck() As Boolean
        Dim gyoCnt As Integer = 0

        Try
            ' Returns True at the first row that qualifies. If nothing qualifies, control falls
            ' off the end and the function yields the default False.
            If Me.DenTab.SelectedIndex = 0 Then
                For gyoCnt = 1 To 10
                    ' A row counts only if it has a product code and all three of quantity, unit
                    ' price and amount parse as numbers.
                    If shiPage.Controls("shiSyCode" & CStr(gyoCnt)).Text <> Nothing Then
                        If IsNumeric(shiPage.Controls("shiSu" & CStr(gyoCnt)).Text) = True AndAlso
                            IsNumeric(shiPage.Controls("shiTanka" & CStr(gyoCnt)).Text) = True AndAlso
                            IsNumeric(shiPage.Controls("shiKin" & CStr(gyoCnt)).Text) = True Then
                            Return True
                        End If
                    End If
                Next
            ElseIf Me.DenTab.SelectedIndex = 1 Then
                ' The payment tab has eight rows. Any nonzero numeric amount is enough, but a
                ' blank amount box fails, since every box is saved as a number.
                For gyoCnt = 1 To 8
                    If Not IsNumeric(harPage.Controls("harKin" & CStr(gyoCnt)).Text) Then Return False
                Next
                ' Once every box is numeric, the first nonzero amount returns True. CLng rounds,
                ' so an amount such as 0.4 counts as zero, and eight zeros fall through to False.
                For gyoCnt = 1 To 8
                    If IsNumeric(harPage.Controls("harKin" & CStr(gyoCnt)).Text) = True Then
                        If CLng(harPage.Controls("harKin" & CStr(gyoCnt)).Text) <> 0 Then
                            Return True
                        End If
                    End If
                Next
            ElseIf Me.DenTab.SelectedIndex = 2 Then
                ' Shipping rows need only a product code and a numeric quantity.
                For gyoCnt = 1 To 10
                    If syuPage.Controls("syuSyCode" & CStr(gyoCnt)).Text <> Nothing Then
                        If IsNumeric(syuPage.Controls("syuSu" & CStr(gyoCnt)).Text) = True Then
                            Return True
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 伝票明細の数値チェック(数量、単価、金額)全て入力されていればOK
    ''' </summary>
    Private Function meiAllCheck() As Boolean
        Dim gyoCnt As Integer = 0

        Try
            ' The result starts True and each branch can only turn it False, so a tab index
            ' outside 0 to 2 passes.
            meiAllCheck = True

            If Me.DenTab.SelectedIndex = 0 Then
                For gyoCnt = 1 To 10
                    ' Every row with a product code must have a numeric quantity, price and
                    ' amount. Rows without a code are ignored even when their numbers are filled.
                    If shiPage.Controls("shiSyCode" & CStr(gyoCnt)).Text <> Nothing Then
                        If IsNumeric(shiPage.Controls("shiSu" & CStr(gyoCnt)).Text) = False Then
                            Return False
                        End If
                        If IsNumeric(shiPage.Controls("shiTanka" & CStr(gyoCnt)).Text) = False Then
                            Return False
                        End If
                        If IsNumeric(shiPage.Controls("shiKin" & CStr(gyoCnt)).Text) = False Then
                            Return False
                        End If
                    End If
                Next
            ElseIf Me.DenTab.SelectedIndex = 1 Then
                ' On this tab the result turns False as soon as any amount is a nonzero number.
                ' True therefore means every amount box is blank, non-numeric or zero.
                For gyoCnt = 1 To 8
                    If IsNumeric(harPage.Controls("harKin" & CStr(gyoCnt)).Text) = True Then
                        If CLng(harPage.Controls("harKin" & CStr(gyoCnt)).Text) <> 0 Then
                            Return False
                        End If
                    End If
                Next
            ElseIf Me.DenTab.SelectedIndex = 2 Then
                ' The result likewise turns False as soon as a row has both a code and a numeric
                ' quantity. Both tests are evaluated on every row because And does not
                ' short-circuit.
                For gyoCnt = 1 To 10
                    If syuPage.Controls("syuSyCode" & CStr(gyoCnt)).Text <> Nothing And
                        IsNumeric(syuPage.Controls("syuSu" & CStr(gyoCnt)).Text) = True Then
                        Return False
                    End If
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 伝票チェック
    ''' </summary>
    Private Function bikohCheck() As String
        ' Returns Nothing when the check passes and a message when it fails. Only tab 0 is
        ' checked.
        Dim rtnSt As String = Nothing

        Try
            If Me.DenTab.SelectedIndex = 0 Then
                ' The limit counts bytes through ByteCnt, not characters, so a 41-byte remark
                ' fails.
                If ByteCnt(Me.shiBikoh.Text) > 40 Then
                    rtnSt = "備考は４０バイトまでで設定します"
                End If
            End If

            Return rtnSt
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 仕入伝票入力で明細行の色づけ
    ''' </summary>
    ''' <param name="intGyoNo">設定する行番号</param>
    Private Function shiGyoColor(ByVal intGyoNo As Integer) As Boolean
        Dim gCnt As Integer = 0
        Try
            Dim mei() As String = New String() {"shiSyCode", "shiSyName", "shiKikaku", "shiSu", "shiTan", "shiTanka", "shiKin", "shiZei", "shiTana"}

            ' All ten rows are repainted on each call, so a row number outside 1 to 10 clears the
            ' highlight everywhere.
            For gCnt = 1 To 10
                If gCnt = intGyoNo Then
                    For Each cntCD In mei
                        shiPage.Controls(cntCD & CStr(gCnt)).BackColor = Color.AliceBlue
                    Next
                Else
                    For Each cntCD In mei
                        ' Unhighlighted tax and shelf cells go back to the system control color,
                        ' while the other cells go back to white.
                        If cntCD = "shiZei" Or cntCD = "shiTana" Then
                            shiPage.Controls(cntCD & CStr(gCnt)).BackColor = Color.FromKnownColor(KnownColor.Control)
                        Else
                            shiPage.Controls(cntCD & CStr(gCnt)).BackColor = Color.FromKnownColor(KnownColor.White)
                        End If
                    Next
                End If
            Next

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 売上伝票入力で明細行の色づけ
    ''' </summary>
    ''' <param name="intGyoNo">設定する行番号</param>
    Private Function harGyoColor(ByVal intGyoNo As Integer) As Boolean
        Dim gCnt As Integer = 0
        Dim mei() As String = New String() {"harBikoh", "harKin"}
        Try
            ' The same scheme runs over eight rows and two columns, and every unhighlighted cell
            ' is reset to white.
            For gCnt = 1 To 8
                If gCnt = intGyoNo Then
                    For Each cntCD In mei
                        harPage.Controls(cntCD & CStr(gCnt)).BackColor = Color.AliceBlue
                    Next
                Else
                    For Each cntCD In mei
                        harPage.Controls(cntCD & CStr(gCnt)).BackColor = Color.FromKnownColor(KnownColor.White)
                    Next
                End If
            Next
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
