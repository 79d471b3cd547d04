' Helpers for a three-tab slip-entry form: DenTab index 0, 1 and 2 select shiPage, harPage and
' syuPage. They reset row colors, clear inputs, build the toolbar and run existence queries. Row
' controls are looked up by name as a field prefix plus a row number, 1 to 10 on shiPage and
' syuPage and 1 to 8 on harPage, so the designer's control names must follow that pattern. clrProc
' is the main reset path: it clears the current tab through COMMONMDL, clears the save data, shows
' a ten-digit slip number and moves focus. Every method except 取引先Clear and toolStripMenuSet
' rethrows exceptions; those two report them through errProc.
Option Strict Off
Option Explicit On 

Partial Public Class frmInpDen
    Inherits System.Windows.Forms.Form

  ''-----------------------------------------------------------------------
  ''Name        : syuGyoColor
  ''Description : 明細行の色設定をする
  ''Return Value: True
  ''Parameter   : intGyoNo:何行目
  ''Created     : 1999-09-10(Fri)
  ''-----------------------------------------------------------------------
  ''
  Private Function syuGyoColor(ByVal intGyoNo As Integer) As Boolean
    ' Each of the 10 syuPage rows is visited. The row equal to intGyoNo turns AliceBlue on all
    ' seven fields, and every other row returns to its resting colors. For example, intGyoNo = 3
    ' colors syuSyCode3 through syuBikoh3. A value of 0, or any number outside 1 to 10, matches no
    ' row and so resets the whole page, which is how gyoColorDefult uses it.
    Dim intIdx As Integer = 0
    'Controlオブジェクトの配列としてＤＢの要素以外を宣言
    Dim vntLB() As String = {"syuSyCode", "syuSyName", "syuKikaku", _
                             "syuSu", "syuTan", "syuTana", "syuBikoh"}
    Dim vntData As String
    Dim vntDataFld As String
    ' 
    Try
      '--明細行目が同じ場合
      For intIdx = 1 To 10
        If intIdx = intGyoNo Then
          For Each vntData In vntLB
            ' Controls(name) returns Nothing when no control has that name, so a missing row
            ' control makes this assignment throw.
            Me.syuPage.Controls(vntData & intIdx).BackColor = Color.AliceBlue
          Next
        Else
          For Each vntDataFld In vntLB
            ' Only code, quantity and remarks stay white as input fields; the other columns are
            ' painted the system Control gray.
            If vntDataFld = "syuSyCode" Or vntDataFld = "syuSu" Or _
              vntDataFld = "syuBikoh" Then
              '入力可能項目は白
              Me.syuPage.Controls(vntDataFld & intIdx).BackColor = Color.FromKnownColor(KnownColor.White)
            Else
              Me.syuPage.Controls(vntDataFld & intIdx).BackColor = Color.FromKnownColor(KnownColor.Control)
            End If
          Next
        End If
      Next

      ' The result is True on every path that does not throw.
      Return True
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''-----------------------------------------------------------------------
  ''Name        : gyoColorDefult
  ''Description : 行毎のColorを初期状態に戻す。
  ''Created     : 1999-09-10(Fri)
  ''-----------------------------------------------------------------------
  ''
  Private Sub gyoColorDefult()
    Dim intGyoNo As Integer = 0
    '
    Try
      ' Only the page of the current tab is reset. Its row-number labels go gray, and then its
      ' row-color routine is called with row 0. The label counts, 10, 8 and 10, match each tab's
      ' row count, and an index outside 0 to 2 does nothing.
      If DenTab.SelectedIndex = 0 Then
        For intGyoNo = 1 To 10
          shiPage.Controls("lbShiGyo" & intGyoNo).BackColor = Color.FromKnownColor(KnownColor.Control)
        Next
        Call shiGyoColor(0)

      ElseIf DenTab.SelectedIndex = 1 Then

        For intGyoNo = 1 To 8
          harPage.Controls("lbHarGyo" & intGyoNo).BackColor = Color.FromKnownColor(KnownColor.Control)
        Next
        Call harGyoColor(0)

      ElseIf DenTab.SelectedIndex = 2 Then
        For intGyoNo = 1 To 10
          syuPage.Controls("lbSyuGyo" & intGyoNo).BackColor = Color.FromKnownColor(KnownColor.Control)
        Next
        ' As syuGyoColor shows, row 0 highlights no row and restores every row's default colors.
        Call syuGyoColor(0)
      End If
    Catch ex As Exception
      Throw
    End Try

  End Sub

    ''------------------------------------------------------------------
    ''Name         : headerClr()
    ''Description  : 画面の初期化
    ''Created      : 1999-09-10(Fri)
    ''------------------------------------------------------------------
    Private Sub headerClr()
        Try
            With Me
                ' The customer code and name are cleared together with the three other header
                ' boxes, unlike 取引先Clear, which clears only the first two.
                .txtTrCode.Text = vbNullString
                .txtTrName.Text = vbNullString

                .txtTrShime.Text = vbNullString
                .txtTrYaku.Text = vbNullString
                .txtTrZei.Text = vbNullString
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''------------------------------------------------------------------
    ''Name         : tgEnabled(ByVal blnSw As Boolean)
    ''Description  : 画面のタグ情報の入力禁止方法を変更する
    '''''               2002.02.05 Ver4.0
    ''Parameter    : ByVal blnSw As Boolean
    ''Created      : 1999-09-10(Fri)
    ''Modify       : 2001-08-24
    '''''               2002.02.05 Ver4.0
    ''------------------------------------------------------------------
    Private Sub tgEnabled(ByVal blnSw As Boolean)
        Try
            'tgdate
            With Me.harTgDate   'with
                ' The text is cleared whatever blnSw is, so enabling these fields also wipes what
                ' was in them.
                .Text = vbNullString
                .Enabled = blnSw
            End With
            'tgdhead
            With Me.harTgNo   'with
                .Text = vbNullString
                .Enabled = blnSw
            End With
            'tgbank
            With Me.harTgBkName   'with
                .Text = vbNullString
                .Enabled = blnSw
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

  ''------------------------------------------------------------------
  ''Name         : clrProc(lngDenNo as long,clrSw as Boolean)
  ''Description  : ヘッダ部、明細部のテキストBoxの初期化
  ''               セーブファイルの初期化、保存データをクリアーし、
  ''               保存伝票番号をもとに伝票番号を画面の呼び出しに使用
  ''               するテキストボックスに表示する
  ''Return Value : True
  ''Parameter    : lngDenNo    伝票番号
  ''             : clrSW       見出しをクリアーする
  ''Created      : 1999-09-10(Fri)
  ''------------------------------------------------------------------
  Private Function clrProc(Optional ByVal lngDenNo As Long = 0, Optional ByVal clrSw As Boolean = False) As Boolean
    ' blnClr stays False when DenTab's index is outside 0 to 2, so that case falls through to the
    ' slip-clear error below.
    Dim blnClr As Boolean = False

    Try
      '明細部クリア
      If Me.DenTab.SelectedIndex = 0 Then
        ' clrSw is passed through to the tab's clear routine, and the same flag later decides
        ' where focus goes.
        blnClr = COMMONMDL.shifrmClear(clrSw)
      ElseIf Me.DenTab.SelectedIndex = 1 Then
        blnClr = COMMONMDL.harfrmClear(clrSw)
      ElseIf Me.DenTab.SelectedIndex = 2 Then
        blnClr = COMMONMDL.syuTxtClear(clrSw)
      End If

      ' The save data is cleared only after the tab clear succeeds; a failure at either step goes
      ' to errProc with its own message.
      If blnClr Then
        'セーブデータをクリアー出来たら終了
        '
        If COMMONMDL.clrSaveData() Then

            ' A zero slip number means none was given, so the next number for the current tab is
            ' fetched. It is then shown padded to ten digits, so 1234 appears as 0000001234.
            If lngDenNo = 0 Then
                '伝票呼び出しデータをピックアップ
                lngDenNo = FETCHCLS.GetDenNo(Me.DenTab.SelectedIndex)
            End If

            '伝票番号表示
            txtDenNo.Text = String.Format("{0:D10}", lngDenNo)
            '前もって取引先を設定する場合
            If clrSw Then
                ' With clrSw set, focus goes to the customer code so the header can be entered
                ' first; otherwise it goes to the first input field of the current tab's first
                ' row.
                txtTrCode.Focus()
            Else
                If Me.DenTab.SelectedIndex = 0 Then
                    shiPage.Controls("shiSyCode1").Focus()  '最初の商品コードのフォーカスセット
                ElseIf Me.DenTab.SelectedIndex = 1 Then
                    harPage.Controls("harBikoh1").Focus()  '最初の備考のフォーカスセット
                ElseIf Me.DenTab.SelectedIndex = 2 Then
                    syuPage.Controls("syuSyCode1").Focus()  '最初の商品コード1のフォーカスセット
                End If
            End If
        Else
            errProc("frmInpDen-clrProc", "セーブデータクリアに失敗しました")
        End If
      Else
        errProc("frmInpDen-clrProc", "伝票クリアに失敗しました")
      End If

      ' True is also returned after errProc has reported a failure, so callers learn of a failed
      ' clear only from errProc.
      Return True
    Catch ex As Exception
      Throw
    End Try
  End Function

  Private Sub intColor()
    ' Initial background colors are set for both the shiPage and harPage rows and for the totals
    ' and tag fields.
    Dim strShiDatas() As String = {}
    Dim strHarDatas() As String = {}
    Dim intIdx As Integer = 0
    Dim vntData As String
    Dim vntDataFld As String
    '
    Try
      '
      '-- 仕切り部の配列にData FIELD名を設定
      '
      strShiDatas = New String() {"shiSyCode", "shiSyName", "shiKikaku", "shiSu",
                   "shiTan", "shiTanka", "shiKin", "shiZei", "shiTana"}
      '
      '-- 反品部の配列にData FIELD名を設定
      '
      strHarDatas = New String() {"harBikoh", "harKin"}
      '
      For intIdx = 1 To 10
        For Each vntData In strShiDatas
          ' In each shiPage row, only the tax and shelf columns are gray. The code, name, spec,
          ' quantity, unit, price and amount columns are white.
          If vntData = "shiZei" Or vntData = "shiTana" Then
            Me.shiPage.Controls(vntData & intIdx).BackColor = Color.FromKnownColor(KnownColor.Control)
          Else
            Me.shiPage.Controls(vntData & intIdx).BackColor = Color.FromKnownColor(KnownColor.White)
          End If
        Next
      Next
      'intIdx
      '
      For intIdx = 1 To 8
        ' Both harPage columns, remarks and amount, are white in each of its 8 rows.
        For Each vntDataFld In strHarDatas
          Me.harPage.Controls(vntDataFld & intIdx).BackColor = Color.FromKnownColor(KnownColor.White)
        Next
      Next
      ' shiZei here is the single totals box, not the row controls shiZei1 to shiZei10 painted
      ' above.
      Me.shiSkei.BackColor = Color.FromKnownColor(KnownColor.Control)
      Me.shiZei.BackColor = Color.FromKnownColor(KnownColor.Control)
      Me.shiGkei.BackColor = Color.FromKnownColor(KnownColor.Control)

      'UPD-S 2005/01/17
      harTgDate.BackColor = Color.FromKnownColor(KnownColor.Control)
      'UPD-E 2005/01/17

      'ADD-S 2004/02/06
      harTgNo.BackColor = Color.FromKnownColor(KnownColor.Control)
        'ADD-E 2004/02/06
        'ODD-S 2017/07/10 tag
        harTgBkName.BackColor = Color.FromKnownColor(KnownColor.Control)
        'ODD-E 2017/07/10 tag

    Catch ex As Exception
      Throw
    End Try

  End Sub


    ''------------------------------------------------------------------
    ''Name         : denDate
    ''Description  : 伝票日付
    ''Return Value : 日付
    ''Created      : 1999-09-10(Fri)
    ''------------------------------------------------------------------
    Private Function denDate() As String
        ' The year, month and day combo texts are joined with sMark between them, and the joined
        ' text is passed to cnvSeireki. Its result is returned as is.
        Dim strDate As String = Nothing
        Try
            'セパレータをセット
            strDate = cmbNen.Text & sMark
            strDate &= cmbMonth.Text & sMark
            strDate &= cmbDay.Text
            '
            strDate = cnvSeireki(strDate)
            Return strDate
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''------------------------------------------------------------------
    ''Name         : bkExist
    ''Return Value : Boolean
    ''Created      : 1999-09-10(Fri)
    ''------------------------------------------------------------------
    Private Function bkExist() As Boolean
        Dim strSQL As String = Nothing
        Dim blnRet As Boolean
        Try
            '
            strSQL = "select * from BANK"
            ' The query has no condition, so the answer depends only on the BANK table's contents
            ' and not on anything entered on the form.
            blnRet = FETCHCLS.existCheck(strSQL)
            Return blnRet
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''------------------------------------------------------------------
    ''Name         : TranExist
    ''Description  : 入力までのチェック
    '''''               2002.02.05 Ver4.0
    ''Return Value : Boolean
    ''Created      : 1999-09-10(Fri)
    ''Modify       : 2001-08-23
    '''''               2002.02.05 Ver4.0
    ''------------------------------------------------------------------
    Private Function TranExist() As Boolean
        Dim strSQL As String = Nothing
        ' Key is indexed by DenTab.SelectedIndex, so tabs 0, 1 and 2 search FZ50010 for "3", "4"
        ' and "5". An index outside 0 to 2 throws IndexOutOfRangeException.
        Dim Key() As String = {"3", "4", "5"}
        Dim blnRet As Boolean
        '
        Try
            strSQL = "select * from FZ50 where FZ50010 = '" & Key(DenTab.SelectedIndex) & "'"
            ' CLng strips the display padding. On tab 1 with "0000001234", the query becomes
            ' select * from FZ50 where FZ50010 = '4' and FZ50050 = 1234. A non-numeric slip number
            ' throws here and is rethrown.
            strSQL &= " and FZ50050 = " & CLng(txtDenNo.Text)
            blnRet = FETCHCLS.existCheck(strSQL)
            Return blnRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''-----------------------------------------------------------------------
    ''Name        : 検索フォームDispose()
    ''Created     : 2001-08-24
    ''-----------------------------------------------------------------------
    ''
    Private Sub 検索フォームDispose()
        '
        Try
            ' The search form is disposed only while it is visible; a hidden instance is left as
            ' it is.
            If frmDenSearch.Visible Then
                '
                frmDenSearch.Dispose()
                '
            End If
        Catch ex As Exception
            Throw
        End Try
        '
    End Sub

    ''------------------------------------------------------------------
    ''Name         : 取引先Clear()
    ''Description  : 取引先のクリアーをするメソッドです
    ''Created      : 2001-08-24
    ''------------------------------------------------------------------
    Private Sub 取引先Clear()
        Try
            ' Only the customer code and name are cleared. An error is reported through errProc
            ' instead of being thrown to the caller.
            txtTrCode.Text = vbNullString
            txtTrName.Text = vbNullString
        Catch ex As Exception
            Call errProc("frmInpDen-取引先Clear", ex.ToString)
        End Try
    End Sub

    ''------------------------------------------------------------------
    ''Name         : toolStripMenuSet()
    ''Description  : ToolStripメニューの設定
    ''               （各種伝票共通のメソッドです）
    ''Parameter    : toolStripName
    ''Created      : 1999-09-10(Fri)
    ''------------------------------------------------------------------
    Private Sub toolStripMenuSet(ByVal toolStripName As System.Windows.Forms.ToolStrip)
        Try
            ' Each item gets a caption whose &-marked letter becomes its Alt mnemonic, and an icon
            ' loaded from the icons folder under the application path. Items are added in this
            ' fixed order, with the two separators placed around the calendar button.
            With toolStripItemBackAll
                .Text = "先頭(&P)"
                .Image = CType(New Bitmap(FETCHCLS.GetAppPath() & "/icons/" & "action_back.gif"), Image)
            End With
            toolStripName.Items.Add(toolStripItemBackAll)
            '
            With toolStripItemBack
                .Text = "前(&B)"
                .Image = CType(New Bitmap(FETCHCLS.GetAppPath() & "/icons/" & "arrow_left.gif"), Image)
            End With
            toolStripName.Items.Add(toolStripItemBack)
            '
            With toolStripItemNext
                .Text = "次(&N)"
                .Image = CType(New Bitmap(FETCHCLS.GetAppPath() & "/icons/" & "arrow_right.gif"), Image)
            End With
            toolStripName.Items.Add(toolStripItemNext)
            '
            With toolStripItemNextAll
                .Text = "最後(&L)"
                .Image = CType(New Bitmap(FETCHCLS.GetAppPath() & "/icons/" & "action_forward.gif"), Image)
            End With
            toolStripName.Items.Add(toolStripItemNextAll)
            '
            With toolStripItemSearch
                .Text = "検索(&S)"
                .Image = CType(New Bitmap(FETCHCLS.GetAppPath() & "/icons/" & "page_find.gif"), Image)
            End With
            toolStripName.Items.Add(toolStripItemSearch)
            '
            With toolStripItemDel
                .Text = "削除(&D)"
                .Image = CType(New Bitmap(FETCHCLS.GetAppPath() & "/icons/" & "page_delete.gif"), Image)
            End With
            toolStripName.Items.Add(toolStripItemDel)
            '
            With toolStripItemWr
                .Text = "保存(&W)"
                .Image = CType(New Bitmap(FETCHCLS.GetAppPath() & "/icons/" & "action_save.gif"), Image)
            End With
            toolStripName.Items.Add(toolStripItemWr)
            '
            toolStripName.Items.Add(toolStripSepLeft)
            '
            With toolStripItemCal
                .Text = "カレンダー(&C)"
                .Image = CType(New Bitmap(FETCHCLS.GetAppPath() & "/icons/" & "calendar.gif"), Image)
            End With
            toolStripName.Items.Add(toolStripItemCal)
            '
            toolStripName.Items.Add(toolStripSepRight)
            '
            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = CType(New Bitmap(FETCHCLS.GetAppPath() & "/icons/" & "action_stop.gif"), Image)
            End With
            toolStripName.Items.Add(toolStripItemEnd)

            ' The handlers are attached only after every item has been added. Each call to this
            ' method adds another handler, so calling it twice would run each click handler twice.
            AddHandler toolStripItemBackAll.Click, AddressOf toolBtnBackAll_Click
            AddHandler toolStripItemBack.Click, AddressOf toolBtnBack_Click
            AddHandler toolStripItemNext.Click, AddressOf toolBtnNext_Click
            AddHandler toolStripItemNextAll.Click, AddressOf toolBtnNextAll_Click
            AddHandler toolStripItemSearch.Click, AddressOf toolBtnSearch_Click
            AddHandler toolStripItemDel.Click, AddressOf toolBtnDel_Click
            AddHandler toolStripItemWr.Click, AddressOf toolBtnSave_Click
            AddHandler toolStripItemCal.Click, AddressOf toolBtnCalend_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolBtnEnd_Click

        Catch ex As Exception
            ' New Bitmap throws when an icon file cannot be loaded. In that case the items after
            ' the failing one and all of the handlers are skipped, and the error goes to errProc.
            Call errProc("frmInpDen-toolStripMenuSet", ex.ToString)
        End Try

    End Sub

    ''------------------------------------------------------------------
    ''Name         : 分類データIndex作成
    ''Description  : モジュール内のCollection(分類ExistCheckData)を初期化し
    ''             : 分類マスターを読み込み、Collection(分類ExistCheckData)に
    ''             : セットする
    ''Created      : 2001-08-24
    ''------------------------------------------------------------------
    Private Sub 分類データIndex作成()
        '
        Dim strSQL As String = "select * from FS40 order by FS40010"
        ' The collection is emptied first, so calling this again reloads it without duplicates. If
        ' fetchFS40 returns False, the collection stays empty.
        Dim recArray As New ArrayList
        Dim i As Long = 0
        Try
            '分類マスターからデータをピックアップする
            分類ExistCheckData.Clear()
            If FETCHCLS.fetchFS40(strSQL, recArray) Then
                ' Values are added in ascending FS40010 order, as the SQL sorts them. FS40010R is
                ' read late-bound from each ArrayList item, which Option Strict Off allows.
                For i = 0 To recArray.Count - 1
                    分類ExistCheckData.Add(recArray.Item(CInt(i)).FS40010R)
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
