' Saves one slip from the input form into table FZ50 by building a batch of semicolon-separated
' SQL statements and running it in one transaction. insSQL first checks whether the slip number on
' the form already exists for the slip type of the selected tab. If it does, a delete of the old
' rows starts the batch and the number is reused; if not, a number is reserved through
' denNoUpdSQL. The FS30 product ledger and the FT47 rows for the customer are loaded, and then
' each tab adds its own detail inserts plus a closing row numbered 99. After the commit it reads
' the next slip number for new slips and stores a slip date from FZ50 in the shared FS50FirstDate.
Partial Public Class FETCHCLS


#Region "5.3.1 伝票入力処理"

    ''' <summary>
    ''' Doubles each single quote so typed text can sit inside a quoted SQL literal, e.g. it's
    ''' becomes it''s; other characters pass through unchanged.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' denDate is written into both date columns of every row. denSearchFlag is set to True when an
    ''' existing slip is replaced and False for a new one, and lngDenNo is assigned only for new
    ''' slips. res is set to True and never changed, so a normal return is always True; failures
    ''' show through errProc or as an exception rethrown to the caller.
    ''' </summary>
    Public Shared Function insSQL(ByVal denDate As String, ByRef denSearchFlag As Boolean, ByRef strMsg As String, ByRef lngDenNo As Long) As Boolean

        ' Slip number written into every inserted row: the form's number when the slip exists,
        ' otherwise the reserved number, or -1 if the reservation query returned no row.
        Dim CK_denNo As Long = 0
        Dim ds As String = Nothing
        Dim i As Integer = 0
        Dim idx As Integer = 0
        Dim strSQL As String = Nothing
        Dim NeSQL As String = Nothing
        Dim delSQL As String = Nothing
        Dim ary As New ArrayList
        ' FT47 rows for the entered customer code, passed to 商品台帳更新SQL when the sales option is
        ' checked.
        Dim ary_rir As New ArrayList    '建値 1.00
        Dim zeroVal As Long = 0
        ' Filled with the FS30010 codes in the same order as ary, so an index found here by
        ' IndexOf also points at the matching FS30TYPE record in ary.
        Dim ary_sy As New ArrayList
        Dim rtnVal As Long = 0
        ' Sum of the amounts of the detail rows that are actually inserted; the closing row of
        ' tabs 0 and 1 carries it.
        Dim trKinRec As Long = 0 '取引金額合計 '07.05.20
        Dim utiZei As String = Nothing '消費税区分 '10.04.09
        Dim TgDate As String = Nothing
        Dim TgNo As String = Nothing
        Dim TgBkName As String = Nothing
        ' Maps tab index 0, 1, 2 to slip type '3', '4', '5'; these are the same literals each
        ' branch writes into FZ50010, so the existence check and the delete hit the rows this
        ' method inserts.
        Dim denTypeArray() As String = {"3", "4", "5"}
        Dim sql_sdai As String = Nothing
        Dim flag As Boolean
        Dim res As Boolean
        Try
            res = True
            ' Opens the shared Db used by every later query and statement; it is closed near the
            ' end of the Try block.
            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
            ''条件指定
            NeSQL = "select * from FZ50 where FZ50010 = '" & denTypeArray(frmInpDen.DenTab.SelectedIndex) & "'"
            ' CLng throws when the slip number box holds no number; the exception reaches the
            ' outer Catch and is rethrown.
            NeSQL = NeSQL & " and FZ50050 = " & CLng(frmInpDen.txtDenNo.Text)
            Dim aryrec() As String = {}
            ' flag becomes True when at least one FZ50 row has this slip type and number, which
            ' selects replacing over creating.
            rs = Db.OpenRecordset(NeSQL)
            ' 存在チェック
            If rs.RecordCount <> 0 Then
                'レコード数が0以外の場合
                flag = True
            Else
                'レコード数が0の場合
                flag = False
            End If
            rs.Close()

            ' For a new slip, denNoUpdSQL must return at least two statements joined by ';':
            ' aryrec(0) is executed to reserve a number and aryrec(1) selects a denNo column. The
            ' reservation is committed in its own transaction before the main batch is built.
            If Not flag Then
                'データが存在しない場合、空の伝票番号取得
                DbEngine.BeginTrans()
                aryrec = Split(denNoUpdSQL(), ";")
                Try
                    Db.Execute(aryrec(0))
                    DbEngine.CommitTrans(0)
                Catch ex As Exception
                    DbEngine.Rollback()
                    ' After the rollback the error is reported and execution continues to the
                    ' number query below.
                    Call errProc("FETCHCLS-insSQL", ex.ToString)
                End Try
                ' Reads the reserved number; if no row comes back, CK_denNo is -1 and the rows are
                ' written with that number.
                rs = Db.OpenRecordset(aryrec(1))
                If rs.RecordCount <> 0 Then
                    rs.MoveFirst()
                    CK_denNo = rs.Fields("denNo").Value
                Else
                    CK_denNo = -1
                End If
                rs.Close()
            End If

            ' The ledgers are loaded when a customer code is entered, and always for the stock
            ' issue tab (2), whose destination may be left empty.
            If Not frmInpDen.txtTrCode.Text = Nothing Or frmInpDen.DenTab.SelectedIndex = 2 Then '得意先コードが未入力でない場合
                ' Every FS30 row is copied into an FS30TYPE object in code order; the list is
                ' cleared first so it holds only this read.
                strSQL = "select * from FS30 order by FS30010"
                rs = Db.OpenRecordset(strSQL)
                ary.Clear() '初期化
                If rs.RecordCount <> 0 Then     '商品台帳テーブルに該当データの存在チェック
                    ' Shows the wait cursor while the ledger rows are copied.
                    Cursor.Current = Cursors.WaitCursor
                    'レコード数が０以外の場合
                    rs.MoveFirst()
                    While rs.EOF = False
                        Dim foo As New FS30TYPE
                        foo.FS30010R = rs.Fields("FS30010").Value
                        foo.FS30020R = rs.Fields("FS30020").Value
                        foo.FS30030R = rs.Fields("FS30030").Value
                        foo.FS30040R = rs.Fields("FS30040").Value
                        foo.FS30050R = rs.Fields("FS30050").Value
                        foo.FS30060R = rs.Fields("FS30060").Value
                        foo.FS30070R = rs.Fields("FS30070").Value
                        foo.FS30080R = rs.Fields("FS30080").Value
                        foo.FS30090R = rs.Fields("FS30090").Value
                        foo.FS30100R = rs.Fields("FS30100").Value
                        foo.FS30110R = rs.Fields("FS30110").Value
                        foo.FS30120R = rs.Fields("FS30120").Value
                        foo.FS30130R = rs.Fields("FS30130").Value
                        ary.Add(foo)
                        rs.MoveNext()
                    End While
                End If
                rs.Close()
                strSQL = Nothing
                ' The customer code is escaped with SqlText before it is placed in the filter.
                strSQL = "select * from FT47 where FT47010 = '" & SqlText(frmInpDen.txtTrCode.Text) & "'"
                strSQL = strSQL & " order by FT47010,FT47020"
                rs = Db.OpenRecordset(strSQL)
                ary_rir.Clear() '初期化
                If rs.RecordCount <> 0 Then
                    Cursor.Current = Cursors.WaitCursor
                    rs.MoveFirst()
                    'レコード数が０以外の場合
                    While rs.EOF = False
                        Dim foo As New FT47TYPE
                        foo.FT47010R = rs.Fields("FT47010").Value
                        foo.FT47020R = rs.Fields("FT47020").Value
                        foo.FT47030R = rs.Fields("FT47030").Value
                        foo.FT47040R = rs.Fields("FT47040").Value

                        '21.08.10 add 
                        foo.FT47050R = rs.Fields("FT47050").Value

                        ary_rir.Add(foo)
                        rs.MoveNext()
                    End While

                End If
                rs.Close()

            End If


            ' Releases the recordset reference once the lookups are done; later reads assign rs
            ' again.
            COMMONMDL.UnSetClass(rs)
            ' The delete ends with ';' and is placed at the start of the batch, so the old rows
            ' are removed before the new ones are inserted under the same number, inside the same
            ' transaction.
            If flag Then
                '存在する場合、DELETEを作成
                delSQL = "delete from FZ50 where FZ50010 ='" & denTypeArray(frmInpDen.DenTab.SelectedIndex) & "'"
                delSQL = delSQL & " and FZ50050 = " & CLng(frmInpDen.txtDenNo.Text) & ";"
                CK_denNo = CLng(frmInpDen.txtDenNo.Text)
                denSearchFlag = True
            Else
                denSearchFlag = False
            End If

            '伝票区分選択タイミングを変更 セットした場所からとび出してきた。'11.08.02 add
            '**************************************************
            '2011年7月                   *
            '帳票区分によって処理を分ける       *
            '帳票区分->伝票区分(0:納品書,1:請求書(掛),2:請求書(現金))*
            '**************************************************
            If frmInpDen.DenTab.SelectedIndex = 0 Then
                '************************
                '納品書時の処理           *
                '下記を除いては        *
                '上記請求書時の処理と同じとする*
                '************************

                ' ################## 商品台帳による処理 begin ################

                '伝票入力項目と伝票関連マスタとの整合性チェック
                '該当商品台帳コードの存在チェック （商品台帳コードを次の変数に退避）
                For i = 0 To ary.Count - 1
                    ' Builds the code list used by IndexOf for each form line.
                    ary_sy.Add(ary(i).FS30010R)
                Next

                ' The batch starts empty, or with the delete when an existing slip is being
                ' replaced.
                strSQL = Nothing
                '帳票区分=0で、再更新する場合デリートしてない為、下の文を入れる'22.03.03 add
                If denSearchFlag = True Then strSQL = delSQL

                '商品数分Insertを作成。
                For i = 1 To 10
                    ' Each of the ten lines shiSyCode1 to shiSyCode10 is looked at in turn. Blank
                    ' lines are skipped. A code missing from FS30 is reported through errProc and
                    ' gets no insert, no line number and no amount.
                    If Not frmInpDen.shiPage.Controls("shiSyCode" & CStr(i)).Text = Nothing Then
                        ' ArrayList.IndexOf uses String equality, so the match is exact and
                        ' case-sensitive, and the code is not trimmed here although the inserted
                        ' copy is trimmed.
                        rtnVal = ary_sy.IndexOf(frmInpDen.shiPage.Controls("shiSyCode" & CStr(i)).Text)
                        If Not rtnVal = -1 Then
                            ''商品番号が見つかったとき
                            idx = idx + 1
                            strSQL = strSQL & "insert into FZ50(FZ50010,FZ50020,FZ50030,FZ50040,FZ50050,"
                            strSQL = strSQL & "FZ50060,FZ50070,FZ50080,FZ50090,FZ50100,FZ50110,FZ50120,"
                            strSQL = strSQL & "FZ50130,FZ50140,FZ50150,FZ50160,FZ50170,FZ50180,FZ50190,"
                            strSQL = strSQL & "FZ50200,FZ50210,FZ50220,FZ50230,FZ50240,FZ50250,FZ50260,"
                            strSQL = strSQL & "FZ50270)"
                            strSQL = strSQL & " values("
                            strSQL = strSQL & "'3',"
                            strSQL = strSQL & "'" & trKub() & "',"
                            strSQL = strSQL & "'" & denDate & "',"
                            strSQL = strSQL & "'" & denDate & "',"
                            strSQL = strSQL & CK_denNo & ","
                            strSQL = strSQL & idx & ","
                            strSQL = strSQL & "'" & SqlText(Trim(frmInpDen.txtTrCode.Text)) & "',"
                            strSQL = strSQL & "'000',"
                            strSQL = strSQL & "'000',"
                            strSQL = strSQL & "'000',"
                            strSQL = strSQL & "'" & SqlText(Trim(frmInpDen.shiPage.Controls("shiTana" & CStr(i)).Text)) & "',"
                            strSQL = strSQL & "'" & SqlText(Trim(frmInpDen.shiPage.Controls("shiSyCode" & CStr(i)).Text)) & "',"
                            ' FS30020 comes from the ledger record at the matched index, not from
                            ' the form.
                            strSQL = strSQL & "'" & ary(rtnVal).FS30020R & "',"

                            ' Typed text has its single quotes doubled by SqlText, so a quote stays
                            ' inside the SQL literal.
                            strSQL = strSQL & "'" & SqlText(COMMONMDL.setChar(COMMONMDL.cvInpData(frmInpDen.shiPage.Controls("shiSyName" & CStr(i)).Text))) & "',"
                            strSQL = strSQL & "'" & SqlText(COMMONMDL.setChar(COMMONMDL.cvInpData(frmInpDen.shiPage.Controls("shiKikaku" & CStr(i)).Text))) & "',"
                            strSQL = strSQL & "'" & SqlText(COMMONMDL.setChar(COMMONMDL.cvInpData(frmInpDen.shiPage.Controls("shiTan" & CStr(i)).Text))) & "',"
                            ' FS30110 is also taken from the matched ledger record.
                            strSQL = strSQL & "'" & ary(rtnVal).FS30110R & "',"
                            ' When FC00320Z is "0" the quantity is converted with CLng before
                            ' zeroSet. Otherwise the raw text goes to SngzeroSet, so fractional
                            ' quantities can be kept.
                            If COMMONMDL.FC00320Z = "0" Then
                                strSQL = strSQL & COMMONMDL.zeroSet(CLng(frmInpDen.shiPage.Controls("shiSu" & CStr(i)).Text)) & ","
                            Else
                                strSQL = strSQL & COMMONMDL.SngzeroSet(frmInpDen.shiPage.Controls("shiSu" & CStr(i)).Text) & ","
                            End If
                            ' CSng and CLng throw on non-numeric price or amount text. This
                            ' happens while the batch is still being built, so no FZ50 statement
                            ' of the batch has run yet.
                            strSQL = strSQL & CSng(frmInpDen.shiPage.Controls("shiTanka" & CStr(i)).Text) & ","
                            strSQL = strSQL & CLng(frmInpDen.shiPage.Controls("shiKin" & CStr(i)).Text) & ","
                            strSQL = strSQL & zeroVal & ","
                            strSQL = strSQL & zeroVal & ","
                            ' The single shiBikoh remark is copied onto every detail line.
                            strSQL = strSQL & "'" & SqlText(COMMONMDL.setChar(COMMONMDL.cvInpData(frmInpDen.shiPage.Controls("shiBikoh").Text))) & "',"
                            strSQL = strSQL & "'  ',"
                            strSQL = strSQL & "'" & COMMONMDL.shimeInt(frmInpDen.txtTrShime.Text) & "',"
                            strSQL = strSQL & "'0'," '※０を更新のために使用。
                            ' Date.Today is turned into text with the current culture's default
                            ' format and ends the statement with ';', which the split below
                            ' depends on.
                            strSQL = strSQL & "'" & Date.Today & "');"
                            ' Only lines that were written add to the total.
                            trKinRec = trKinRec + CLng(frmInpDen.shiPage.Controls("shiKin" & CStr(i)).Text)
                        Else
                            Call errProc("frmInpDen-insSQL", "該当商品がありません。")
                        End If
                    End If '入力がない場合、Insertは作成されない。
                Next i


                ' A tax line is added only when the tax mode box shows 伝票. It takes the next line
                ' number and the amount in shiZei, and utiZei tells the closing row whether a tax
                ' line exists.
                If frmInpDen.txtTrZei.Text = "伝票" Then
                    idx = idx + 1
                    strSQL = strSQL & "insert into FZ50(FZ50010,FZ50020,FZ50030,FZ50040,FZ50050,"
                    strSQL = strSQL & "FZ50060,FZ50070,FZ50080,FZ50090,FZ50100,FZ50110,FZ50120,"
                    strSQL = strSQL & "FZ50130,FZ50140,FZ50150,FZ50160,FZ50170,FZ50180,FZ50190,"
                    strSQL = strSQL & "FZ50200,FZ50210,FZ50220,FZ50230,FZ50240,FZ50250,FZ50260,"
                    strSQL = strSQL & "FZ50270)"
                    strSQL = strSQL & " values("
                    strSQL = strSQL & "'3',"
                    strSQL = strSQL & "'" & trKub() & "',"
                    strSQL = strSQL & "'" & denDate & "',"
                    strSQL = strSQL & "'" & denDate & "',"
                    strSQL = strSQL & CK_denNo & ","
                    strSQL = strSQL & idx & ","
                    strSQL = strSQL & "'" & SqlText(Trim(frmInpDen.txtTrCode.Text)) & "',"
                    strSQL = strSQL & "'000',"
                    strSQL = strSQL & "'000',"
                    strSQL = strSQL & "'000',"
                    strSQL = strSQL & "'000',"
                    strSQL = strSQL & "'zeicode',"
                    strSQL = strSQL & "'zec',"
                    strSQL = strSQL & "'消費税',"
                    strSQL = strSQL & "' ',"
                    strSQL = strSQL & "' ',"
                    strSQL = strSQL & "'1',"
                    strSQL = strSQL & zeroVal & ","
                    strSQL = strSQL & zeroVal & ","
                    ' CLng throws if the tax box is blank or non-numeric.
                    strSQL = strSQL & CLng(frmInpDen.shiZei.Text) & ","
                    strSQL = strSQL & zeroVal & ","
                    strSQL = strSQL & zeroVal & ","
                    strSQL = strSQL & "'  ',"
                    strSQL = strSQL & "'  ',"
                    strSQL = strSQL & "'" & COMMONMDL.shimeInt(frmInpDen.txtTrShime.Text) & "',"
                    strSQL = strSQL & "'0'," '※０を更新のために使用。
                    strSQL = strSQL & "'" & Date.Today & "');"
                    utiZei = "1" '消費税１
                Else
                    utiZei = "0" '消費税０
                End If

                '必ず１レコードがインサート。
                '金額の消費税欄の計算は、売上・仕入の蓄積で行う。'06.10.31
                strSQL = strSQL & "insert into FZ50(FZ50010,FZ50020,FZ50030,FZ50040,FZ50050,"
                strSQL = strSQL & "FZ50060,FZ50070,FZ50080,FZ50090,FZ50100,FZ50110,FZ50120,"
                strSQL = strSQL & "FZ50130,FZ50140,FZ50150,FZ50160,FZ50170,FZ50180,FZ50190,"
                strSQL = strSQL & "FZ50200,FZ50210,FZ50220,FZ50230,FZ50240,FZ50250,FZ50260,"
                strSQL = strSQL & "FZ50270)"
                strSQL = strSQL & " values("
                strSQL = strSQL & "'3',"
                strSQL = strSQL & "'" & trKub() & "',"
                strSQL = strSQL & "'" & denDate & "',"
                strSQL = strSQL & "'" & denDate & "',"
                strSQL = strSQL & CK_denNo & ","
                ' 99 keeps the closing row apart from the detail lines; at most ten product lines
                ' and one tax line exist, so idx stays below 99.
                strSQL = strSQL & 99 & ","
                strSQL = strSQL & "'" & SqlText(Trim(frmInpDen.txtTrCode.Text)) & "',"
                strSQL = strSQL & "'000',"
                strSQL = strSQL & "'000',"
                strSQL = strSQL & "'000',"
                strSQL = strSQL & "'000',"
                strSQL = strSQL & "'合計',"
                strSQL = strSQL & "' ',"
                strSQL = strSQL & "' ',"
                strSQL = strSQL & "'" & utiZei & "'," '消費税区分
                strSQL = strSQL & "' ',"
                strSQL = strSQL & "' ',"
                strSQL = strSQL & zeroVal & ","
                strSQL = strSQL & zeroVal & ","
                ' shiZei is added whether or not a tax line was written, e.g. lines of 1000 and
                ' 2500 with tax 350 give 3850.
                strSQL = strSQL & trKinRec + CLng(frmInpDen.shiZei.Text) & "," '消費税込みの売上合計
                strSQL = strSQL & zeroVal & ","
                strSQL = strSQL & zeroVal & ","
                strSQL = strSQL & "' ',"
                strSQL = strSQL & "' ',"
                strSQL = strSQL & "' ',"
                strSQL = strSQL & "'0'," '※０を更新のために使用。
                strSQL = strSQL & "'" & Date.Today & "');"


                ' With the sales option checked, the ledger update statements are appended to the
                ' same batch and run in the same transaction. They must also be ';'-separated,
                ' because the batch is split on ';'.
                If frmInpDen.opUri.Checked Then
                    sql_sdai = 商品台帳更新SQL(ary, ary_sy, ary_rir, denDate)
                    If Not sql_sdai = Nothing Then
                        strSQL += sql_sdai
                    End If

                End If

            ElseIf frmInpDen.DenTab.SelectedIndex = 1 Then
                '************************************
                '請求書(掛)の時               *
                '（納品書・請求書(現金）を除いて      *
                '請求書(現金）と比較して、      *
                '請求書(掛)に関する処理のみ         *
                '************************************

                ' ################## 請求書(掛)による処理 begin ################

                '請求書(掛)項目と伝票関連マスタとの整合性チェック
                strSQL = Nothing

                '帳票区分=0で、再更新する場合デリートしてない為、下の文を入れる'22.03.03 add
                If denSearchFlag = True Then strSQL = delSQL

                '商品数分Insertを作成。
                'ここでの””でインサートをしないようにする + And 伝票２行１のみ入っていたときの処理不正と備考入力時(5行目の調整)のみの場合の処理のためそれぞれ下記のif文を調査、訂正をおこなった。22.03.11 add 
                For i = 1 To 8
                    ' Eight amount lines are checked. AndAlso stops a blank box from reaching the
                    ' numeric comparison with 0, which would throw on text that is not a number.
                    ' Zero amounts are skipped.
                    If Not frmInpDen.harPage.Controls("harKin" & CStr(i)).Text = Nothing AndAlso _
                           Not (frmInpDen.harPage.Controls("harKin" & CStr(i)).Text = 0) Then
                        idx = idx + 1
                        '請求書(掛)からの伝票No
                        If ds = Nothing Then ds = CStr(i)
                        strSQL = strSQL & "insert into FZ50(FZ50010,FZ50020,FZ50030,FZ50040,FZ50050,"
                        strSQL = strSQL & "FZ50060,FZ50070,FZ50080,FZ50090,FZ50100,FZ50110,FZ50120,"
                        strSQL = strSQL & "FZ50130,FZ50140,FZ50150,FZ50160,FZ50170,FZ50180,FZ50190,"
                        strSQL = strSQL & "FZ50200,FZ50210,FZ50220,FZ50230,FZ50240,FZ50250,FZ50260,"
                        strSQL = strSQL & "FZ50270)"
                        strSQL = strSQL & " values("
                        If i = 5 Then
                            TgNo = frmInpDen.harGp.Controls("harTgNo").Text
                            TgDate = frmInpDen.harGp.Controls("harTgDate").Text
                            TgBkName = frmInpDen.harGp.Controls("harTgBkName").Text
                        Else
                            TgNo = Nothing
                            TgDate = Nothing
                            TgBkName = Nothing
                        End If
                        strSQL = strSQL & "'4',"
                        ' On this tab FZ50020 holds the form line number, unlike tab 0, which uses
                        ' trKub().
                        strSQL = strSQL & "'" & CStr(i) & "',"
                        strSQL = strSQL & "'" & denDate & "',"
                        strSQL = strSQL & "'" & denDate & "',"
                        strSQL = strSQL & CK_denNo & ","
                        strSQL = strSQL & idx & ","
                        strSQL = strSQL & "'" & SqlText(Trim(frmInpDen.txtTrCode.Text)) & "',"
                        strSQL = strSQL & "'000',"
                        strSQL = strSQL & "'000',"
                        strSQL = strSQL & "'000',"
                        strSQL = strSQL & "'000',"
                        strSQL = strSQL & "'" & SqlText(COMMONMDL.spaceSet(COMMONMDL.cvInpData(TgNo))) & "',"
                        strSQL = strSQL & "'000',"
                        strSQL = strSQL & "'" & SqlText(COMMONMDL.setChar(COMMONMDL.cvInpData(TgBkName))) & "',"
                        strSQL = strSQL & "'  ',"
                        strSQL = strSQL & "'  ',"
                        strSQL = strSQL & "'0',"
                        strSQL = strSQL & zeroVal & ","
                        strSQL = strSQL & zeroVal & ","
                        ' Converted again for the insert; the test above has already ruled out
                        ' blank and zero.
                        strSQL = strSQL & CLng(frmInpDen.harPage.Controls("harKin" & CStr(i)).Text) & "," '金額
                        strSQL = strSQL & zeroVal & ","
                        strSQL = strSQL & zeroVal & ","
                        strSQL = strSQL & "'" & SqlText(COMMONMDL.setChar(COMMONMDL.cvInpData(frmInpDen.harPage.Controls("harBikoh" & CStr(i)).Text))) & "',"
                        strSQL = strSQL & "'" & SqlText(COMMONMDL.setChar(TgDate)) & "',"
                        strSQL = strSQL & "'" & COMMONMDL.shimeInt(frmInpDen.txtTrShime.Text) & "',"
                        strSQL = strSQL & "'0'," '※０を更新のために使用。
                        strSQL = strSQL & "'" & Date.Today & "');"
                        ' Only the rows that were written are converted and added to the total.
                        trKinRec = trKinRec + CLng(frmInpDen.harPage.Controls("harKin" & CStr(i)).Text)
                    End If
                Next i

                '必ず１レコードがインサート。
                strSQL = strSQL & "insert into FZ50(FZ50010,FZ50020,FZ50030,FZ50040,FZ50050,"
                strSQL = strSQL & "FZ50060,FZ50070,FZ50080,FZ50090,FZ50100,FZ50110,FZ50120,"
                strSQL = strSQL & "FZ50130,FZ50140,FZ50150,FZ50160,FZ50170,FZ50180,FZ50190,"
                strSQL = strSQL & "FZ50200,FZ50210,FZ50220,FZ50230,FZ50240,FZ50250,FZ50260,"
                strSQL = strSQL & "FZ50270)"
                strSQL = strSQL & " values("
                strSQL = strSQL & "'4',"
                strSQL = strSQL & "'" & ds & "',"
                strSQL = strSQL & "'" & denDate & "',"
                strSQL = strSQL & "'" & denDate & "',"
                strSQL = strSQL & CK_denNo & ","
                strSQL = strSQL & 99 & ","
                strSQL = strSQL & "'" & SqlText(Trim(frmInpDen.txtTrCode.Text)) & "',"
                strSQL = strSQL & "'000',"
                strSQL = strSQL & "'000',"
                strSQL = strSQL & "'000',"
                strSQL = strSQL & "'000',"
                strSQL = strSQL & "' ',"
                strSQL = strSQL & "'000',"
                strSQL = strSQL & "' ',"
                strSQL = strSQL & "'  ',"
                strSQL = strSQL & "'  ',"
                strSQL = strSQL & "'0',"
                strSQL = strSQL & zeroVal & ","
                strSQL = strSQL & zeroVal & ","
                strSQL = strSQL & trKinRec & "," 'サブトータルの金額
                strSQL = strSQL & zeroVal & ","
                strSQL = strSQL & zeroVal & ","
                strSQL = strSQL & "'  ',"
                strSQL = strSQL & "'  ',"
                strSQL = strSQL & "'" & COMMONMDL.shimeInt(frmInpDen.txtTrShime.Text) & "',"
                strSQL = strSQL & "'0'," '※０を更新のために使用。
                strSQL = strSQL & "'" & Date.Today & "');"

                ' ################## 請求書(掛)による処理 end ################


            ElseIf frmInpDen.DenTab.SelectedIndex = 2 Then
                '************************
                '請求書(現金)時の処理     *
                '下記を除いては        *
                '上記納品書時の処理と同じとする*
                '************************

                ' ################## 請求書(現金)による処理 begin ################

                '請求書(現金)項目と伝票関連マスタとの整合性チェック
                '該当商品台帳コードの存在チェック （商品台帳コードを次の変数に退避）
                For i = 0 To ary.Count - 1
                    ary_sy.Add(ary(i).FS30010R)
                Next

                strSQL = Nothing
                '帳票区分=0で、再更新する場合デリートしてない為、下の文を入れる'22.03.03 add
                If denSearchFlag = True Then strSQL = delSQL

                '商品数分Insertを作成。
                For i = 1 To 10
                    ' And and AndAlso have the same precedence and are evaluated left to right, so
                    ' the comparison with 0 runs only after IsNumeric has passed. A non-numeric or
                    ' zero quantity skips the line without an error.
                    If Not frmInpDen.syuPage.Controls("syuSyCode" & CStr(i)).Text = Nothing And _
                            IsNumeric(frmInpDen.syuPage.Controls("syuSu" & CStr(i)).Text) _
                           AndAlso Not (frmInpDen.syuPage.Controls("syuSu" & CStr(i)).Text = 0) Then
                        ' Codes not found in FS30 are skipped silently on this tab; no errProc
                        ' call is made.
                        rtnVal = ary_sy.IndexOf(frmInpDen.syuPage.Controls("syuSyCode" & CStr(i)).Text)
                        If Not rtnVal = -1 Then
                            ''商品番号が見つかったとき
                            idx = idx + 1
                            strSQL = strSQL & "insert into FZ50(FZ50010,FZ50020,FZ50030,FZ50040,FZ50050,"
                            strSQL = strSQL & "FZ50060,FZ50070,FZ50080,FZ50090,FZ50100,FZ50110,FZ50120,"
                            strSQL = strSQL & "FZ50130,FZ50140,FZ50150,FZ50160,FZ50170,FZ50180,FZ50190,"
                            strSQL = strSQL & "FZ50200,FZ50210,FZ50220,FZ50230,FZ50240,FZ50250,FZ50260,"
                            strSQL = strSQL & "FZ50270)"
                            strSQL = strSQL & " values("
                            ' Slip type '5' and FZ50020 '2' are fixed for every row of this tab.
                            strSQL = strSQL & "'5',"
                            strSQL = strSQL & "'2',"
                            strSQL = strSQL & "'" & denDate & "',"
                            strSQL = strSQL & "'" & denDate & "',"
                            strSQL = strSQL & CK_denNo & ","
                            strSQL = strSQL & idx & ","
                            ' The customer code goes through spaceSet here, where the other tabs
                            ' trim it.
                            strSQL = strSQL & "'" & SqlText(COMMONMDL.spaceSet(frmInpDen.txtTrCode.Text)) & "'," '単一得意先コード
                            strSQL = strSQL & "'000',"
                            strSQL = strSQL & "'000',"
                            strSQL = strSQL & "'000',"
                            strSQL = strSQL & "'" & SqlText(frmInpDen.syuPage.Controls("syuTana" & CStr(i)).Text) & "',"
                            strSQL = strSQL & "'" & SqlText(frmInpDen.syuPage.Controls("syuSyCode" & CStr(i)).Text) & "',"
                            strSQL = strSQL & "'" & ary(rtnVal).FS30020R & "',"
                            ' The product name and the FS30050 and FS30060 values come from the
                            ' ledger record, not from the form.
                            strSQL = strSQL & "'" & SqlText(COMMONMDL.setChar(COMMONMDL.cvInpData(ary(rtnVal).FS30030R))) & "',"
                            strSQL = strSQL & "'" & SqlText(COMMONMDL.setChar(ary(rtnVal).FS30050R)) & "',"
                            strSQL = strSQL & "'" & SqlText(COMMONMDL.setChar(ary(rtnVal).FS30060R)) & "',"
                            strSQL = strSQL & "' ',"
                            If COMMONMDL.FC00320Z = "0" Then
                                strSQL = strSQL & COMMONMDL.zeroSet(CLng(frmInpDen.syuPage.Controls("syuSu" & CStr(i)).Text)) & ","
                            Else
                                strSQL = strSQL & COMMONMDL.SngzeroSet(frmInpDen.syuPage.Controls("syuSu" & CStr(i)).Text) & ","
                            End If
                            ' Price and amount columns are written as zero and trKinRec is not
                            ' accumulated, so the closing row of this tab carries an amount of 0.
                            strSQL = strSQL & zeroVal & ","
                            strSQL = strSQL & zeroVal & ","
                            strSQL = strSQL & zeroVal & ","
                            strSQL = strSQL & zeroVal & ","
                            strSQL = strSQL & "'" & SqlText(COMMONMDL.setChar(COMMONMDL.cvInpData(frmInpDen.syuPage.Controls("syuBikoh" & CStr(i)).Text))) & "',"
                            strSQL = strSQL & "'  ',"
                            strSQL = strSQL & "' ',"
                            strSQL = strSQL & "'0'," '※０を更新のための使用。
                            strSQL = strSQL & "'" & Date.Today & "');"
                        End If
                    End If
                Next i

                '１レコードがインサート。
                '帳票区分が納品書と違う為、判定あり
                strSQL = strSQL & "insert into FZ50(FZ50010,FZ50020,FZ50030,FZ50040,FZ50050,"
                strSQL = strSQL & "FZ50060,FZ50070,FZ50080,FZ50090,FZ50100,FZ50110,FZ50120,"
                strSQL = strSQL & "FZ50130,FZ50140,FZ50150,FZ50160,FZ50170,FZ50180,FZ50190,"
                strSQL = strSQL & "FZ50200,FZ50210,FZ50220,FZ50230,FZ50240,FZ50250,FZ50260,"
                strSQL = strSQL & "FZ50270)"
                strSQL = strSQL & " values("
                strSQL = strSQL & "'5',"
                strSQL = strSQL & "'2',"
                strSQL = strSQL & "'" & denDate & "',"
                strSQL = strSQL & "'" & denDate & "',"
                strSQL = strSQL & CK_denNo & ","
                strSQL = strSQL & 99 & ","
                strSQL = strSQL & "'" & SqlText(COMMONMDL.spaceSet(frmInpDen.txtTrCode.Text)) & "'," '単一得意先コード
                strSQL = strSQL & "'000',"
                strSQL = strSQL & "'000',"
                strSQL = strSQL & "'000',"
                strSQL = strSQL & "'000',"
                strSQL = strSQL & "' ',"
                strSQL = strSQL & "' ',"
                strSQL = strSQL & "'" & COMMONMDL.cvInpData(frmInpDen.syuPage.Controls("syuBikoh1").Text) & "'," '備考
                strSQL = strSQL & "' ',"
                strSQL = strSQL & "' ',"
                strSQL = strSQL & "' ',"
                strSQL = strSQL & zeroVal & ","
                strSQL = strSQL & zeroVal & ","
                strSQL = strSQL & 0 & "," '消費税0
                strSQL = strSQL & zeroVal & ","
                strSQL = strSQL & zeroVal & ","
                strSQL = strSQL & "' ',"
                strSQL = strSQL & "' ',"
                strSQL = strSQL & "' ',"
                strSQL = strSQL & "'0'," '※０を更新のために使用。
                strSQL = strSQL & "'" & Date.Today & "');"

                ' ################## 請求書(現金)による処理 end ################

            End If
            ' Lets the form process pending messages before the batch runs.
            Application.DoEvents()

            '実行
            DbEngine.BeginTrans()
            ' Every statement ends with ';', so the split leaves a final empty element, and the
            ' loop stops at the first empty element.
            aryrec = Split(strSQL, ";")
            For i = 0 To UBound(aryrec)
                If String.IsNullOrEmpty(aryrec(i)) Then Exit For
                Try
                    ' A failing statement triggers Rollback and errProc, and the loop then moves
                    ' on to the next element.
                    Db.Execute(aryrec(i))

                Catch ex As Exception
                    DbEngine.Rollback()
                    Call errProc("FETCHCLS-insSQL", ex.ToString)
                End Try
            Next

            ' Commits the batch: the optional delete, the inserts and any ledger updates.
            DbEngine.CommitTrans(0)


            '伝票番号の取得
            If denSearchFlag = False Then '新規の場合
                '新規の場合に、前回採番された伝票番号をdenMasTbl.Mdate='伝票制御コード'から取得し、
                'その採番された伝票番号に（+1）した値を伝票番号とする。
                'また取得したレコードは、どこからもUPDATEしないこととする。
                rs = Db.OpenRecordset(denNoSQL())
                ' For a new slip, lngDenNo is the last number read through denNoSQL plus one (e.g.
                ' 120 gives 121), or -1 when the query returns no row.
                If rs.RecordCount <> 0 Then
                    rs.MoveFirst()
                    lngDenNo = rs.Fields("denNo").Value + 1
                Else
                    lngDenNo = -1
                End If
                rs.Close()
            End If

            '先頭データの日付取得（FirstDate）
            strSQL = Nothing
            ' Reads the distinct slip-date values of FZ50 and stores the first row returned in the
            ' shared FS50FirstDate; an empty table is reported through errProc.
            strSQL = "select DISTINCT FZ50040 from FZ50"
            rs = Db.OpenRecordset(strSQL)
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                FS50FirstDate = rs.Fields("FZ50040").Value '伝票日付 
            Else
                Call errProc("FETCHCLS-insSQL", "先頭データ取得に失敗しました")
            End If
            rs.Close()
            ' Closes the database before both references are released through UnSetClass.
            Db.Close()

            COMMONMDL.UnSetClass(rs)
            COMMONMDL.UnSetClass(Db)

        Catch ex As Exception
            ' Throw with no operand passes the original exception on to the caller with its stack
            ' trace intact.
            Throw
        End Try

        Return res

    End Function
#End Region

End Class
