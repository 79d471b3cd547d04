' Chooses which suppliers go into the printed ledger, fills and checks the start/end code range
' and the date range, and loads one supplier's detail lines with a consumption-tax line added.
' StartEndSet fills both code combo boxes from FT10. The first 13 characters of each combo entry
' hold the padded code, which motoPrint and startEndCheck trim and compare as strings. shMeiSet
' reads FT10ArrayList by the same row index as the shi_header list and refills FZ50ArrayList
' through FETCHCLS.fetchMei. Every method rethrows errors unchanged.
Partial Public Class frmshMoto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when supplier i has a nonzero kaiDataCnt and is chosen. Index i must match
    ''' both kaiData and the shi_header rows. If no branch sets the result, it stays False.
    ''' </summary>
    Private Function motoPrint(ByRef kaiData As ArrayList, ByVal i As Integer) As Boolean
        'ユーザーリストで処理区分に'1'を指定しても、開始終了で売上計上が
        'されていない場合は、一覧を作成しない
        Try
            ' Ticked rows in shi_header take precedence. The All box and the code range apply only
            ' when nothing is ticked.
            If Me.shi_header.CheckedItems.Count = 0 Then
                If Me.chkAll.Checked = True Then
                    If kaiData.Item(i).kaiDataCnt <> 0 Then
                        motoPrint = True
                    End If
                Else
                    ' Codes are compared as strings and the range includes both ends, so "A10"
                    ' falls between "A1" and "A2".
                    If kaiData.Item(i).kaiCode >= Trim(Strings.Left(Me.cmbScode.Text, 13)) And kaiData.Item(i).kaiCode <= Trim(Strings.Left(Me.cmbEcode.Text, 13)) And kaiData.Item(i).kaiDataCnt <> 0 Then
                        motoPrint = True
                    End If
                End If
            Else
                If Me.shi_header.Items(i).Checked = True And kaiData.Item(i).kaiDataCnt <> 0 Then
                    motoPrint = True
                End If
            End If
            Return motoPrint
        Catch ex As Exception
            Throw
        End Try
    End Function


    Private Function StartEndSet() As Boolean
        Dim sql As String = Nothing
        Dim i As Long = 0

        Try
            Me.cmbScode.Items.Clear()
            Me.cmbEcode.Items.Clear()
            ' Only FT10 rows with FT10010 = '1' are offered, in code order, as choices for both
            ' ends of the range.
            sql = sql & "select * from FT10 where FT10010 = '1'"
            sql = sql & " order by FT10020"
            If FETCHCLS.fetchFT10(sql, FT10ArrayList) = True Then
                For i = 0 To FT10ArrayList.Count - 1
                    ' The code is padded to 13 characters so that Left(…,13) recovers it. For
                    ' example, code "A001" gives "A001" plus nine spaces, followed by at most 12
                    ' characters of the name.
                    Me.cmbScode.Items.Add(FT10ArrayList.Item(i).FT10020R.PadRight(13) & Strings.Left(FT10ArrayList.Item(i).FT10030R, 12))
                    Me.cmbEcode.Items.Add(FT10ArrayList.Item(i).FT10020R.PadRight(13) & Strings.Left(FT10ArrayList.Item(i).FT10030R, 12))
                Next
            End If
            ' Both ends start at the first code.
            If Me.cmbScode.Items.Count <> 0 Then
                Me.cmbScode.SelectedIndex = 0
                Me.cmbEcode.SelectedIndex = 0
            End If
            ' The All box starts ticked, so code-range filtering is off by default.
            Me.chkAll.Checked = True
            StartEndSet = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing when the input is valid, otherwise one message. If both checks fail, the
    ''' code-range message replaces the date message.
    ''' </summary>
    Private Function startEndCheck() As String
        Dim msg As String = Nothing
        Try
            If Me.chkKikan.Checked = True Then '開始終了期間指定
                If selDate() > selToDate() Then
                    msg = "日付範囲指定に誤りがあります"
                End If
            End If
            If Me.chkAll.Checked = False Then '全てにチェックなしの時
                If Trim(Strings.Left(Me.cmbScode.Text, 13)) > Trim(Strings.Left(Me.cmbEcode.Text, 13)) Then
                    msg = "開始・終了コード選択に誤りがあります"
                End If
            End If
            startEndCheck = msg
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Loads one supplier's detail lines into FZ50ArrayList: the selected shi_header row when
    ''' intArrayIndex is -1, otherwise the given index. It returns False only when fetchMei fails. A
    ''' failed date range is logged and still returns True, as do failed monthly tax steps.
    ''' </summary>
    Private Function shMeiSet(Optional ByVal blnMeifetch As Boolean = False, Optional ByVal intArrayIndex As Integer = -1) As Boolean
        Dim blnRet As Boolean
        Dim KaDate As COMMONMDL.fromToDate
        Dim strMeiSQL As String = Nothing
        Dim m As Integer
        Dim lvitm As ListViewItem
        Dim intKensu As Integer = 0
        Dim strZeiName As String = Nothing
        Dim sngZeiRate As Single = 0
        ''ゼロでない月毎・消費税太小売の配列
        Dim strul() As Long = New Long() {}
        Dim listAfter As New ArrayList
        Try
            ''日付範囲の指定方法で条件を変える。
            If chkKikan.Checked = True Then
                ' Period mode builds the range from the from/to year and month combos. Otherwise
                ' the range is built from the single selected date.
                blnRet = COMMONMDL.元帳startEnd(cmbNen.Text, cmbMonth.Text, Me.cmbtoNen.Text, Me.cmbtoMonth.Text, KaDate)
            Else
                blnRet = COMMONMDL.fromToSet(selDate(), KaDate)
            End If

            If blnRet = False Then
                COMMONMDL.errProc("frmshMoto-shMeiSet", "日付範囲の取得に失敗しました。")
                Return True
            End If
            If intArrayIndex = -1 Then
                ' A row must be selected; with none, SelectedItems(0) throws and the exception is
                ' rethrown.
                lvitm = Me.shi_header.SelectedItems(0)
                m = lvitm.Index
            Else
                m = intArrayIndex
                ' Print and Excel fill FZ50ArrayList with each ticked supplier's lines, so the
                ' shown lines, whose double-click reads it, are cleared.
                shi_meisai.Items.Clear()
            End If
            ''消費税の処理　・・・Start
            sngZeiRate = COMMONMDL.syouhiZei(KaDate.startDay, False) * 100  '消費税率の取得
            ' The rate from syouhiZei is multiplied by 100 to give the percent shown in the tax
            ' line's label.
            strZeiName = COMMONMDL.zeiName(FT10ArrayList.Item(m).kaiZeikub, False) & "形式" & ";" & sngZeiRate & "%" '消費税名称
            strMeiSQL = shMeiSQL(KaDate, blnMeifetch, FT10ArrayList.Item(m).kaiCode) 'shi_meiのselect文を作成
            If FETCHCLS.fetchMei(strMeiSQL, FZ50ArrayList) = True Then
                shMeiSet = True
            Else
                Return False
            End If
            ''月毎に消費税計上　・・・Start
            ''区間指定以外なら消費税処理
            If chkKikan.Checked = False Then
                Dim i As Long = 0
                Dim blnSaverzQL As Boolean = False
                ' A tax line is appended only when some fetched line has FZ50010R "3".
                For i = 0 To FZ50ArrayList.Count - 1
                    If FZ50ArrayList(i).FZ50010R = "3" Then
                        blnSaverzQL = True
                        Exit For
                    End If
                Next
                If blnSaverzQL = True Then
                    intKensu = FZ50ArrayList.Count + 1
                    Dim FZ50Data As New FETCHCLS.FZ50TYPE
                    FZ50Data.FZ50010R = "3"
                    FZ50Data.FZ50020R = "1"
                    ' The added tax row has FZ50060R 98 and shows the taxable amount formatted
                    ' "#,##0", so 1234567 appears as "1,234,567". Its amount is the supplier's
                    ' kaiZei.
                    FZ50Data.FZ50060R = 98
                    FZ50Data.FZ50120R = "【消費税】"
                    FZ50Data.FZ50140R = strZeiName & "(課税対象" & Format(FT10ArrayList.Item(m).kaiUriZei, "#,##0") & ")" '消費税明細書名 & 計上対象額
                    FZ50Data.FZ50200R = FT10ArrayList.Item(m).kaiZei
                    FZ50ArrayList.Add(FZ50Data)
                End If
            Else
                ' In period mode tax is handled per month: afterTax fills listAfter, mZeiCmp fills
                ' strul, and FZ50Edit adds the lines. Each failure is only logged. When afterTax
                ' returns False, nothing is logged or added.
                If COMMONMDL.afterTax(COMMONMDL.FC00280Z, KaDate, FT10ArrayList.Item(m).kaiCode, listAfter) = True Then
                    If mZeiCmp(FT10ArrayList.Item(m).kaiCode, FZ50ArrayList, listAfter, strul) = True Then
                        If FZ50Edit(listAfter, FT10ArrayList.Item(m).kaiZeiKub, strul) = False Then
                            COMMONMDL.errProc("frmshMOto-shMeiSet", "月毎、消費税ｲﾝｻｰﾄに失敗しました")
                        End If
                    Else
                        COMMONMDL.errProc("frmshMoto-shMeiSet", "月毎、消費税計算に失敗しました")
                    End If
                End If
                ''月毎に消費税計上　・・・End
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
