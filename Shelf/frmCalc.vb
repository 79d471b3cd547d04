''' <summary>
''' 電卓フォームクラスです。
''' </summary>
Public Class frmCalc
    ''' <summary>
    ''' The running result, exposed as regData. cmpClick copies the shown value into it when it is
    ''' zero, regDisp folds each new operand into it, and AC resets it to 0.
    ''' </summary>
    Private sngSwap As Single        'for the sub routine , it stores a value
    ''' <summary>
    ''' Backs blnClick. It is True after an operator, percent or equals, so the next digit or point
    ''' starts a fresh entry in txtClear instead of appending to the result on display.
    ''' </summary>
    Private blnClrSw As Boolean      'for the sub routine , it inserts the ranks
    ''' <summary>
    ''' Backs blnNumClick. txtClear raises it on every digit or point, and regDisp clears it after a
    ''' computation, so a second operator or a repeated equals without new input applies nothing.
    ''' </summary>
    Private blnNum As Boolean        'for the sub routine ,it manages the clicking number button
    ''' <summary>
    ''' Backs blnPerClick. regDisp divides the operand by 100 while it is set and clears it at the
    ''' end of every normal call.
    ''' </summary>
    Private blnPer As Boolean        'to distinguish whether the percent (%) button is clicking or not.
    ''' <summary>
    ''' Backs blnClrClick, which the C button raises and the next regDisp call consumes.
    ''' </summary>
    Private blnClear As Boolean      'to delete the total computed value except for the first value.
    ''' <summary>
    ''' Backs strSelMark, the pending operator that regDisp applies once the next operand is
    ''' complete. It holds the button caption, so captions must match the Select Case labels.
    ''' </summary>
    Private strMark As String        'the mark which was clicked is stored.
    ''' <summary>
    ''' フォームが閉じられる時に発生します。
    ''' </summary>
    Private Sub frmCalc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Disposing releases the form and its controls as it closes; any exception is rethrown
            ' to the code that closed it.
            Me.Dispose()
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' クラスが呼び出された時に発生します。
    ''' </summary>
    Private Sub frmCalc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A fixed single border stops the user from resizing the button layout. intProc then
            ' puts 0 on the display and clears the operator label.
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            Call intProc()
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' コピーボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub toolstripCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolstripCopy.Click
        Try
            ' Copies exactly what the display shows, including thousands separators, the padding
            ' from regDisp or the error text.
            Clipboard.SetText(txtAns.Text)
            MsgBox("クリップボードにコピーしました", MsgBoxStyle.Information, "Shelf")
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 閉じるボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub toolstripEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolstripEnd.Click
        Try
            ' The close menu item disposes the form directly, which also closes it.
            Me.Dispose()
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' '0'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Try
            'Determine the click 
            If numSet(cmd0.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '00'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmd00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd00.Click
        ' The caption "00" is passed whole, so two zeros are appended in one step.
        Try
            'Determine the click 
            If numSet(cmd00.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '1'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Try
            'Determine the click 
            If numSet(cmd1.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '2'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click
        Try
            'Determine the click 
            If numSet(cmd2.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '3'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmd3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd3.Click
        Try
            'Determine the click 
            If numSet(cmd3.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '4'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmd4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4.Click
        Try
            'Determine the click 
            If numSet(cmd4.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '5'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmd5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd5.Click
        Try
            'Determine the click 
            If numSet(cmd5.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '6'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmd6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd6.Click
        Try
            'Determine the click 
            If numSet(cmd6.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '7'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmd7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd7.Click
        Try
            'Determine the click 
            If numSet(cmd7.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '8'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmd8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd8.Click
        Try
            'Determine the click 
            If numSet(cmd8.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '9'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmd9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd9.Click
        Try
            'Determine the click 
            If numSet(cmd9.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '.'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmddot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddot.Click
        Try
            'confirm whether the entry which is placed on the display already has '.' which is a point or not.
            If blnClick = False And txtAns.Text.Contains(".") Then
                Exit Sub
            End If
            'Determine the click 
            If numSet(cmddot.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' パーセントボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmdPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPer.Click
        Try
            ' The flag must be set before cmpClick so that regDisp, reached through it, divides
            ' the shown value by 100. For example, with 200 accumulated, "×" pending and 50 shown,
            ' 50/100 = 0.5 and the result is 100. No mark is passed, so the label clears and the
            ' pending operator is kept.
            blnPerClick = True
            'Determine the click 
            If cmpClick() = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' 'AC'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmdAc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAc.Click
        Try
            ' AC resets the accumulator, display, label and pending operator; the click flags keep
            ' their values.
            sngSwap = 0
            txtAns.Text = 0
            lbMark.Text = Nothing
            strSelMark = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' 'C'の表示がされているボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Try
            ' C clears only the current entry. regData and the pending operator stay, and the flag
            ' lets the next regDisp call overwrite strSelMark with whatever mark it receives.
            txtAns.Text = 0
            blnClrClick = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '+'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            'Determine the click 
            If cmpClick(cmdAdd.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '-'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmdSub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSub.Click
        Try
            'Determine the click 
            If cmpClick(cmdSub.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '×'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmdMul_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMul.Click
        Try
            'Determine the click 
            If cmpClick(cmdMul.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '÷'ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmdDiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiv.Click
        Try
            'Determine the click 
            If cmpClick(cmdDiv.Text) = False Then
                '表示コマンドエラー以外であれば
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' '='ボタンがクリックされた時に発生します。
    ''' </summary>
    Private Sub cmdEq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEq.Click
        Try
            '表示コマンドエラー以外であれば
            blnClick = True
            ' Passing the pending operator as the mark keeps it pending after the result. Because
            ' blnNumClick is then False, pressing "=" again without new input changes nothing.
            If regDisp(txtAns.Text, True, strSelMark) = False Then
                Call errSub()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the display to 0 and clears the operator label, returning True unless a control
    ''' access throws.
    ''' </summary>
    Private Function intProc() As Boolean
        'Initialize its setting
        Dim intCtr As Integer = 0
        Dim intMax As Integer = 0
        Try
            txtAns.Text = 0
            lbMark.Text = Nothing
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Handles a digit or point: txtClear first starts a fresh entry if an operator came before,
    ''' then regDisp appends numData. The regDisp result is replaced by True, so the function
    ''' returns True whenever no exception occurs, and conversion errors reach the click handler's
    ''' message box.
    ''' </summary>
    Private Function numSet(ByVal numData As String) As Boolean
        'number set
        Try
            'このメソッドを実行する時、表示エリアがクリアされていない場合は、クリア
            Call txtClear(numData)
            numSet = regDisp(numData)
            numSet = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Handles the operator and percent buttons. It shows the new mark, seeds the accumulator,
    ''' records that an operator was pressed, and has regDisp apply the pending operator before
    ''' cmpMark becomes the next one.
    ''' </summary>
    Private Function cmpClick(Optional ByVal cmpMark As String = Nothing) As Boolean
        Try
            lbMark.Text = cmpMark
            '"="が押された時に計算後をレジスタに格納
            If regData = 0 And IsNumeric(txtAns.Text) = True Then
                If strSelMark <> "-" Then
                    regData = CSng(txtAns.Text)
                End If
            End If
            blnClick = True
            If regDisp(txtAns.Text, True, cmpMark) = False Then
                Call errSub()
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A digit after an operator empties the display so regDisp's append starts from nothing.
    ''' blnNumClick is raised for every entry, which arms the next computation.
    ''' </summary>
    Private Sub txtClear(ByVal numData As String)
        If blnClick = True Then
            ' A point right after an operator starts the new entry from zero.
            If numData <> "." Then
                txtAns.Text = Nothing
            Else
                txtAns.Text = "0"
            End If
            blnClick = False
        End If
        blnNumClick = True
    End Sub


    ''' <summary>
    ''' Does one of two jobs, chosen by blnCmpStat. For operators and equals it applies strSelMark
    ''' to the accumulator and shows the result; for digits it appends numCaption to the display.
    ''' Either way it then updates the pending operator and clears the percent flag, returning True
    ''' or throwing.
    ''' </summary>
    Private Function regDisp(ByVal numCaption As String, Optional ByVal blnCmpStat As Boolean = False, Optional ByVal strCmpMark As String = Nothing) As Boolean
        Dim numConvData As Single = 0
        Dim strCheck As String = Nothing
        Try
            ' Computation runs only if a digit or point was entered since the last one. A second
            ' operator in a row skips both branches and only changes the pending mark below.
            If blnCmpStat = True And blnNumClick = True Then
                '演算後の計算処理
                If IsNumeric(numCaption) = True Then
                    ' With no pending operator nothing is computed; cmpClick has already copied
                    ' the shown value into regData. For example, 12 shown and "+" gives regData 12
                    ' and "+" pending, then "3" and "=" give 15.
                    If strSelMark <> Nothing Then
                        If blnPerClick = True Then
                            numConvData = CSng(txtAns.Text) / 100
                        Else
                            numConvData = CSng(txtAns.Text)
                        End If
                        'クリックした演算子ボタンの表記で分岐
                        Select Case strSelMark
                            Case "+" '足し算
                                regData = regData + numConvData
                            Case "-" '引き算
                                regData = regData - numConvData
                            Case "×" '掛け算
                                regData = regData * numConvData
                            Case "÷" '割り算
                                regData = regData / numConvData
                        End Select
                        ' sngSwap is the field behind regData. A result with a decimal point is
                        ' shown as is, and a whole number gets thousands separators: 1234 becomes
                        ' "1,234", while 2.5 stays "2.5".
                        If numCheck(sngSwap) = True Then
                            txtAns.Text = sngSwap
                        Else
                            txtAns.Text = Format(sngSwap, "###,##0")
                        End If
                    End If
                    ' Clearing this stops a repeated operator or equals from applying the same
                    ' operand twice.
                    blnNumClick = False
                End If
            ElseIf blnNumClick = True Then
                ' Appends the new character to the shown text. While the text contains a point it
                ' is kept literally, so trailing zeros such as "1.50" survive.
                strCheck = txtAns.Text & numCaption
                If numCheck(strCheck) = True Then
                    txtAns.Text = strCheck
                Else
                    ' Whole numbers are reparsed and right-aligned in 11 characters with
                    ' separators, which also drops a leading zero: "0" then "5" gives "05", shown
                    ' as "5" padded with spaces.
                    txtAns.Text = String.Format("{0,11:#,##0}", CSng(strCheck))
                End If
            End If

            ' A numeric value other than "0" together with a mark makes that mark pending. Digits
            ' pass no mark, so they leave it alone unless C was pressed.
            If IsNumeric(numCaption) = True And numCaption <> "0" And strCmpMark <> Nothing Then
                strSelMark = strCmpMark
            Else
                ' With "0" shown, only "-" becomes pending, or any mark after C. After C a digit
                ' passes no mark, so the pending operator is cleared and the flag reset.
                If strCmpMark = "-" Or blnClrClick = True Then
                    strSelMark = strCmpMark
                    blnClrClick = False
                End If
            End If
            ' Percent applies only to the call right after its button, so the flag is reset on
            ' every normal return.
            blnPerClick = False
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function numCheck(ByVal numData As String) As Boolean
        Try
            ' The pattern [.] matches a literal point anywhere in the text; with no match the
            ' function returns its default False.
            If System.Text.RegularExpressions.Regex.IsMatch(numData, "[.]") = True Then
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replaces the display with a message asking for AC. The text is not numeric, so regDisp skips
    ''' computing while it is shown, and AC puts 0 back.
    ''' </summary>
    Private Sub errSub()
        '表示コマンドが確認できない場合
        txtAns.Text = "err(ACボタンを押して下さい)"
    End Sub

    Public Property regData() As Single
        Get
            ' regData only wraps sngSwap, and regDisp reaches the same value through both names.
            Return sngSwap
        End Get
        Set(ByVal Value As Single)
            sngSwap = Value
        End Set
    End Property
    '特殊な表示コマンドボタン(+-×÷等)クリックのためのプロパティ
    Public Property blnClick() As Boolean
        Get
            Return blnClrSw
        End Get
        Set(ByVal Value As Boolean)
            blnClrSw = Value
        End Set
    End Property
    '数字クリックのためのプロパティ
    Public Property blnNumClick() As Boolean
        Get
            Return blnNum
        End Get
        Set(ByVal Value As Boolean)
            blnNum = Value
        End Set
    End Property
    'パーセントのためのプロパティ
    Public Property blnPerClick() As Boolean
        Get
            Return blnPer
        End Get
        Set(ByVal Value As Boolean)
            blnPer = Value
        End Set
    End Property
    'クリアのためのプロパティ
    Public Property blnClrClick() As Boolean
        Get
            Return blnClear
        End Get
        Set(ByVal Value As Boolean)
            blnClear = Value
        End Set
    End Property
    '演算子のためのプロパティ
    Public Property strSelMark() As String
        Get
            ' The value is the operator caption itself, "+", "-", "×" or "÷", as matched in
            ' regDisp; Nothing means no operator is pending.
            Return strMark
        End Get
        Set(ByVal Value As String)
            strMark = Value
        End Set
    End Property
End Class
