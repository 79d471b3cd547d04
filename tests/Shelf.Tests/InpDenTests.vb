Imports System.Reflection
Imports Shelf.My

''' <summary>Slip entry (伝票入力): purchase, payment and stock-issue slips on frmInpDen.</summary>
Public Class InpDenTests
    ''' <summary>
    ''' Shared across all tests of the class, so the master rows below are inserted only by the
    ''' first Open call, while FirstStart still runs on every call.
    ''' </summary>
    Private Shared dataDone As Boolean

    ''' <summary>
    ''' Every helper goes through the My.Forms default instance, which is the same frmInpDen that
    ''' the menu click opens.
    ''' </summary>
    Private Shared ReadOnly Property F As Shelf.frmInpDen
        Get
            Return MyProject.Forms.frmInpDen
        End Get
    End Property

    ''' <summary>Starts the program, adds this area's masters once and opens 伝票入力 from the menu on the given tab.</summary>
    Private Shared Sub Open(Optional ByVal tab As Integer = 0)
        Program.FirstStart()
        If Not dataDone Then
            dataDone = True
            Ui.Run(Sub() Shelf.FETCHCLS.exeSQL(
                "insert into FT10 values('1','2001','二千一商店','ﾆｾﾝｲﾁ',' ',' ',' ',' ',' ',' ','31','131','1','1','1',0);" &
                "insert into FS40 values('201','二分類');" &
                "insert into FS30 values('20001','201','二号ねじ','ﾆｺﾞｳﾈｼﾞ','M2','本',0,100,0,'T2','1',' ',' ');" &
                "insert into FS30 values('20002','201','二号ナット','ﾆｺﾞｳﾅｯﾄ','M2N 1/4''','個',0,50,0,'T2','1',' ',' ');" &
                "insert into FT47 values('2001','20001','201',120,'2026/01/05');" &
                "insert into FS48 values('3','二備考');insert into BANK values('201','二銀行')"))
        End If
        Ui.Run(Sub()
                   MenuOpen()
                   ' A click on the tab clears the page and shows the next number of that kind.
                   F.DenTab.SelectedIndex = tab
                   Raise(F.DenTab, "OnClick", EventArgs.Empty)
                   ' The date is set after the tab click, so the cleared page gets the fixed slip
                   ' date that the tests later find in FZ50040 and FT47050.
                   F.cmbNen.SelectedItem = "2026"
                   F.cmbMonth.SelectedItem = "02"
                   F.cmbDay.SelectedItem = "10"
               End Sub)
    End Sub

    ''' <summary>
    ''' The item is matched by its caption, including the accelerator. Every matching item is
    ''' clicked, and if none matches, nothing opens and no error is raised here.
    ''' </summary>
    Private Shared Sub MenuOpen()
        For Each item As ToolStripItem In MyProject.Forms.ShelfNeo.MenuStrip.Items
            If item.Text = "伝票入力(&I)" Then item.PerformClick()
        Next
    End Sub

    ''' <summary>Raises a control's event as the user's mouse or keyboard does.</summary>
    Private Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        ' Reflection looks up the non-public instance method by the runtime type of both the
        ' control and e. This runs the control's own raise path, overrides included, without a
        ' real mouse or keyboard. If no match is found, GetMethod gives Nothing and the Invoke
        ' call fails.
        c.GetType.GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>Types a value into a box of the slip and presses a key there.</summary>
    Private Shared Sub Key(ByVal name As String, ByVal text As String, Optional ByVal k As Keys = Keys.Enter)
        ' Find searches nested containers as well. An unknown name gives an empty array, so
        ' indexing it with (0) throws.
        Dim tb = F.Controls.Find(name, True)(0)
        If text IsNot Nothing Then tb.Text = text
        Raise(tb, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    ''' <summary>Enters and saves a one-line purchase slip of supplier 2001 and returns its number.</summary>
    Private Shared Function NewPurchase(ByVal code As String, ByVal qty As String) As Long
        ' The number is read before the save, because the caller looks up the stored rows by it
        ' afterwards.
        Dim denNo As Long
        Ui.Run(Sub()
                   Key("txtTrCode", "2001")
                   Key("shiSyCode1", code)
                   Key("shiSu1", qty)
                   Key("shiTanka1", Nothing)
                   denNo = CLng(F.txtDenNo.Text)
                   F.btnSave.PerformClick()
               End Sub, "Yes")
        Return denNo
    End Function

    Private Shared Sub Pick(ByVal list As ListBox, ByVal text As String)
        ' FindString matches from the start of each item, ignoring case, and returns -1 when
        ' nothing matches, which clears the selection. The trailing space in callers' text such as
        ' "20001 " keeps it from matching a longer code.
        list.SelectedIndex = list.FindString(text)
    End Sub

    ''' <summary>
    ''' These tests use kind "3" for tab 0 slips, "4" for tab 1 and "5" for tab 2. Ordering by
    ''' FZ50060 puts the row with 99 last.
    ''' </summary>
    Private Shared Function Rows(ByVal kind As String, ByVal denNo As Long) As ArrayList
        Dim list As New ArrayList
        Shelf.FETCHCLS.fetchMei("select * from FZ50 where FZ50010 = '" & kind & "' and FZ50050 = " & denNo & " order by FZ50060", list)
        Return list
    End Function

    <Fact>
    Public Sub PurchaseSlipIsSavedWithTaxAndTotalRowsAndSupplierPrices()
        Open()
        Dim denNo As Long, zei As Long
        Ui.Run(Sub()
                   Key("txtTrCode", "2001")
                   Assert.Equal("二千一商店", F.txtTrName.Text)
                   Assert.Equal("伝票", F.txtTrZei.Text)
                   Key("shiSyCode1", "20001")
                   Assert.Equal("120.00", F.shiTanka1.Text)
                   Key("shiSu1", "3")
                   Key("shiTanka1", "130")
                   Key("shiKin1", Nothing)
                   Key("shiSyCode2", "20002")
                   Key("shiSu2", "2")
                   Key("shiTanka2", "55")
                   Assert.Equal("500", F.shiSkei.Text)
                   denNo = CLng(F.txtDenNo.Text)
                   ' The tax is read from the form instead of being computed, so the test does not
                   ' depend on the rate, only on the saved rows agreeing with the form.
                   zei = CLng(F.shiZei.Text)
                   F.btnSave.PerformClick()
               End Sub, "Yes")
        Assert.Contains("伝票書込みを実行します", Ui.Last(1)(0))
        Dim r = Rows("3", denNo)
        ' Four rows are expected: the two lines, a tax row coded "zeicode" and a total row whose
        ' amount is 500 plus the tax.
        Assert.Equal(4, r.Count)
        Assert.Equal({"20001", "20002", "zeicode", "合計"}, r.Cast(Of Object).Select(Function(x) CStr(x.FZ50120R)))
        Assert.Equal({390L, 110L, zei, 500L + zei}, r.Cast(Of Object).Select(Function(x) CLng(x.FZ50200R)))
        Assert.Equal("2026/02/10", r(0).FZ50040R)
        ' The total row is the one with 99 in FZ50060.
        Assert.Equal(99, r(3).FZ50060R)
        ' Saving uses up the shown number, so the next one handed out is denNo + 1.
        Assert.Equal(denNo + 1, Shelf.FETCHCLS.GetDenNo(0))
        Dim ft47 As New ArrayList
        Shelf.FETCHCLS.fetchFT47("select * from FT47 where FT47010 = '2001' order by FT47020", ft47)
        ' The typed prices now stand in the supplier's price list: 130 has replaced 120 for 20001,
        ' and 55 is a new row for 20002, in product-code order.
        Assert.Equal({130.0F, 55.0F}, ft47.Cast(Of Object).Select(Function(x) CSng(x.FT47040R)))
        Assert.Equal("2026/02/10", ft47(1).FT47050R)
    End Sub

    <Fact>
    Public Sub DecimalQuantitiesAreTruncatedExactlyAndOlderSlipsLeaveTheLatestPrice()
        Open()
        ' Supplier 2003 truncates amounts (FT10140 '2') and has no prices yet; quantities take
        ' two decimals for this test.
        Ui.Run(Sub() Shelf.FETCHCLS.exeSQL("insert into FT10 values('1','2003','二千三商店','ﾆｾﾝｻﾝ',' ',' ',' ',' ',' ',' ','31','131','1','2','1',0)"))
        ' The setting is global, so it is saved here and restored in Finally, which keeps it
        ' intact for other tests even if an assertion fails.
        Dim su = Shelf.COMMONMDL.FC00320Z
        Try
            Shelf.COMMONMDL.FC00320Z = "2"
            Ui.Run(Sub()
                       Key("txtTrCode", "2003")
                       ' Row 1 stays empty.
                       Key("shiSyCode2", "20001")
                       Key("shiSu2", "1.15")
                       Key("shiTanka2", "100")
                       ' 1.15 × 100 must give exactly 115. Since 1.15 has no exact binary form, a
                       ' product computed in floating point can fall just below 115 and truncate
                       ' to 114.
                       Assert.Equal("115", F.shiKin2.Text)
                       F.btnSave.PerformClick()
                   End Sub, "Yes")
        Finally
            Shelf.COMMONMDL.FC00320Z = su
        End Try
        Dim ft47 As New ArrayList
        Shelf.FETCHCLS.fetchFT47("select * from FT47 where FT47010 = '2003'", ft47)
        ' There is exactly one price row for 2003, created by this slip with its price and date.
        Assert.Equal({"20001|100|2026/02/10"}, ft47.Cast(Of Object).Select(Function(x) x.FT47020R & "|" & x.FT47040R & "|" & x.FT47050R))
        ' A slip dated before the ledger's price date does not replace the price.
        Ui.Run(Sub()
                   ' January is earlier than the stored price date, so the price of 90 typed below
                   ' is from an older slip.
                   F.cmbMonth.SelectedItem = "01"
                   Key("txtTrCode", "2003")
                   Key("shiSyCode1", "20001")
                   Key("shiSu1", "1")
                   Key("shiTanka1", "90")
                   F.btnSave.PerformClick()
               End Sub, "Yes")
        ft47.Clear()
        Shelf.FETCHCLS.fetchFT47("select * from FT47 where FT47010 = '2003'", ft47)
        Assert.Equal({"20001|100|2026/02/10"}, ft47.Cast(Of Object).Select(Function(x) x.FT47020R & "|" & x.FT47040R & "|" & x.FT47050R))
    End Sub

    <Fact>
    Public Sub PaymentSlipIsSavedWithTheBillRowAndTotal()
        Open(1)
        Dim denNo As Long
        Ui.Run(Sub()
                   Key("txtTrCode", "2001")
                   Key("harBikoh1", "二現金")
                   Key("harKin1", "10000")
                   Key("harKin5", "20000")
                   Key("harTgDate", Nothing, Keys.F1)
                   With MyProject.Forms.frmTgDate
                       ' February's days follow the year chosen after the month.
                       .cmbNen.SelectedItem = "2028" : .cmbMonth.SelectedItem = "02" : .cmbNen.SelectedItem = "2027"
                       Assert.Equal(28, .cmbDay.Items.Count)
                       .cmbNen.SelectedItem = "2027" : .cmbMonth.SelectedItem = "03" : .cmbDay.SelectedItem = "31"
                       .btnOk.PerformClick()
                   End With
                   Key("harTgNo", "T-2")
                   Raise(F.harTgBkName, "OnDoubleClick", EventArgs.Empty)
                   MyProject.Forms.frmBankSelect.btnOk.PerformClick()
                   denNo = CLng(F.txtDenNo.Text)
                   F.btnSave.PerformClick()
               End Sub, "Yes")
        Dim r = Rows("4", denNo)
        ' The saved rows carry codes 1 and 5, then the total row, whose amount is 10000 + 20000 =
        ' 30000.
        Assert.Equal({"1", "5", "1"}, r.Cast(Of Object).Select(Function(x) CStr(x.FZ50020R)))
        Assert.Equal({10000L, 20000L, 30000L}, r.Cast(Of Object).Select(Function(x) CLng(x.FZ50200R)))
        Assert.Equal("二現金", r(0).FZ50230R)
        Assert.Equal({"T-2", "二銀行", "2027/03/31"}, {r(1).FZ50120R, r(1).FZ50140R, r(1).FZ50240R})
        Assert.Equal(99, r(2).FZ50060R)
    End Sub

    <Fact>
    Public Sub TypedNoteNumberAndDueDateSurviveTheBackKeysAndAreSaved()
        Open(1)
        Dim denNo As Long
        Ui.Run(Sub()
                   Key("txtTrCode", "2001")
                   Key("harKin5", "7000")
                   ' The apostrophe checks that the remark is stored exactly as typed.
                   Key("harBikoh5", "O'Neil手形")
                   ' Left, F12, Shift+Tab and Left are the back keys here. The number and date
                   ' typed before them must still be there when the slip is saved.
                   Key("harTgNo", "N-77", Keys.Left)
                   Key("harTgDate", "2027/02/28", Keys.F12)
                   ' Tab Or Shift combines both flags into one KeyData value, the way a real
                   ' Shift+Tab arrives.
                   Key("harTgNo", Nothing, Keys.Tab Or Keys.Shift)
                   Key("harTgDate", Nothing, Keys.Left)
                   Raise(F.harTgBkName, "OnDoubleClick", EventArgs.Empty)
                   MyProject.Forms.frmBankSelect.btnOk.PerformClick()
                   denNo = CLng(F.txtDenNo.Text)
                   F.btnSave.PerformClick()
               End Sub, "Yes")
        Dim r = Rows("4", denNo)
        Assert.Equal({"5", "N-77", "2027/02/28", "O'Neil手形"}, {r(0).FZ50020R, r(0).FZ50120R, r(0).FZ50240R, r(0).FZ50230R})
    End Sub

    <Fact>
    Public Sub KeysInTheNoteOrRemarksBeforeASupplierOnlyWarn()
        Open(1)
        Ui.Run(Sub() Key("harTgDate", Nothing, Keys.F1), "OK")
        Assert.Contains("仕入先が入力されていません", Ui.Last(1)(0))
        ' Calling Open again switches the same form to tab 0 for the second warning, from a key in
        ' the remarks.
        Open()
        Ui.Run(Sub() Key("shiBikoh", "x", Keys.X), "OK")
        Assert.Contains("仕入先が入力されていません", Ui.Last(1)(0))
        Ui.Run(Sub() Assert.True(F.Visible AndAlso F.txtTrCode.Focused))
    End Sub

    <Fact>
    Public Sub StockIssueSlipWithoutDestinationTakesNamesFromTheProduct()
        Open(2)
        Dim denNo As Long
        Ui.Run(Sub()
                   ' In the product picker on this page the arrow keys cycle the first three tabs.
                   Key("syuSyCode1", Nothing, Keys.F1)
                   With MyProject.Forms.frmSySelect
                       .syTab.SelectedIndex = 2
                       ' Right on the third tab wraps to the first.
                       Raise(.syTab, "OnKeyDown", New KeyEventArgs(Keys.Right))
                       Assert.Equal(0, .syTab.SelectedIndex)
                       Pick(.kenlist, "20002 ")
                       .btnOk.PerformClick()
                   End With
                   ' The code is typed after the picker closes, and the name is expected from the
                   ' product master.
                   Key("syuSyCode1", "20002")
                   Assert.Equal("二号ナット", F.syuSyName1.Text)
                   Key("syuSu1", "4")
                   Key("syuBikoh1", "二出庫")
                   denNo = CLng(F.txtDenNo.Text)
                   F.btnSave.PerformClick()
               End Sub, "Yes")
        Dim r = Rows("5", denNo)
        ' Only two rows are saved: the line and the total row.
        Assert.Equal(2, r.Count)
        Assert.Equal({"20002", "二号ナット", "M2N 1/4'", "個", "二出庫"}, {r(0).FZ50120R, r(0).FZ50140R, r(0).FZ50150R, r(0).FZ50160R, r(0).FZ50230R})
        Assert.Equal(4.0F, r(0).FZ50180R)
        Assert.Equal({99, 0}, {r(1).FZ50060R, CInt(r(1).FZ50200R)})
        Assert.Equal("二出庫", r(1).FZ50140R)
    End Sub

    <Fact>
    Public Sub FoundSlipIsShownAndSavingItReplacesItsRows()
        Open()
        Dim denNo = NewPurchase("20001", "1")
        Dim nextNo = Shelf.FETCHCLS.GetDenNo(0)
        Ui.Run(Sub()
                   F.btnSearch.PerformClick()
                   With MyProject.Forms.frmDenSearch
                       ' Format pads the number to ten digits, so 123 gives 0000000123, after the
                       ' date and two spaces.
                       Pick(.denlist, "2026/02/10  " & Format(denNo, "0000000000"))
                       Assert.Contains("二千一商店", .denlist.Text)
                       .btnOk.PerformClick()
                       Assert.Equal(denNo, CLng(F.txtDenNo.Text))
                       Assert.Equal({"2001", "20001", "1"}, {F.txtTrCode.Text, F.shiSyCode1.Text, F.shiSu1.Text})
                       Key("shiSu1", "5")
                       Key("shiTanka1", Nothing)
                       F.btnSave.PerformClick()
                       ' The search form is closed only after the save, through its cancel button.
                       .btnCan.PerformClick()
                   End With
               End Sub, "Yes")
        Assert.Contains("伝票上書きを実行します", Ui.Last(1)(0))
        Dim r = Rows("3", denNo)
        Assert.Equal(5.0F, r(0).FZ50180R)
        ' Still three rows (line, tax, total) with the new quantity 5 shows the old rows were
        ' replaced, not added to.
        Assert.Equal(3, r.Count)
        Assert.Equal(nextNo, Shelf.FETCHCLS.GetDenNo(0))
        ' Closed and opened again, the form starts a new slip.
        Ui.Run(Sub()
                   ' First throws if no toolbar item has this caption.
                   F.ToolStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "閉じる(&E)").PerformClick()
                   MenuOpen()
                   ' The reopened form shows a new number instead of the slip found before
                   ' closing.
                   Assert.Equal(nextNo, CLng(F.txtDenNo.Text))
               End Sub)
    End Sub

    <Fact>
    Public Sub SlipShownInANewlyOpenedFormKeepsItsTaxAndSavesUnchanged()
        Open()
        Dim denNo = NewPurchase("20001", "20")
        ' Each row is reduced to "code|amount" text, so the before and after lists compare as
        ' plain strings.
        Dim stored = Rows("3", denNo).Cast(Of Object).Select(Function(x) CStr(x.FZ50120R) & "|" & CLng(x.FZ50200R)).ToList
        Ui.Run(Sub() F.ToolStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "閉じる(&E)").PerformClick())
        ' After Close, My.Forms creates a new default instance on next access, so the slip is
        ' loaded into a form that never computed its tax.
        Open()
        Ui.Run(Sub()
                   F.btnSearch.PerformClick()
                   With MyProject.Forms.frmDenSearch
                       Pick(.denlist, "2026/02/10  " & Format(denNo, "0000000000"))
                       .btnOk.PerformClick()
                       Assert.Equal({stored(1), stored(2)}, {"zeicode|" & CLng(F.shiZei.Text), "合計|" & CLng(F.shiGkei.Text)})
                       F.btnSave.PerformClick()
                       .btnCan.PerformClick()
                   End With
               End Sub, "Yes")
        Assert.True(CLng(Split(stored(1), "|")(1)) > 0)
        ' Saving the unchanged slip must leave every row's code and amount as it was.
        Assert.Equal(stored, Rows("3", denNo).Cast(Of Object).Select(Function(x) CStr(x.FZ50120R) & "|" & CLng(x.FZ50200R)).ToList)
    End Sub

    <Fact>
    Public Sub SlipsAreBrowsedAndTheShownOneDeleted()
        Open()
        Dim a = NewPurchase("20001", "2")
        Dim b = NewPurchase("20002", "3")
        Ui.Run(Sub()
                   ' Back from a new slip first shows the latest stored slip b, then a.
                   F.btnBack.PerformClick()
                   Assert.Equal(b, CLng(F.txtDenNo.Text))
                   F.btnBack.PerformClick()
                   Assert.Equal(a, CLng(F.txtDenNo.Text))
                   Assert.Equal("20001", F.shiSyCode1.Text)
                   F.btnNextAll.PerformClick()
                   Assert.Equal(b, CLng(F.txtDenNo.Text))
                   F.btnNext.PerformClick()
                   F.btnDel.PerformClick()
               End Sub, "OK", "Yes")
        Assert.Contains("この方向にはデータがありません。", Ui.Last(2)(0))
        Assert.Contains("仕入伝票を削除します、よろしいですか？", Ui.Last(1)(0))
        Assert.Empty(Rows("3", b))
        ' Slip a keeps all three of its rows.
        Assert.Equal(3, Rows("3", a).Count)
        ' The next new slip gets a number of its own, not the one of a stored slip.
        Ui.Run(Sub() Assert.Equal(Shelf.FETCHCLS.GetDenNo(0), CLng(F.txtDenNo.Text)))
    End Sub

    <Fact>
    Public Sub IssueSlipsAreDeletedByDateRangeAndOtherKindsKept()
        Open(2)
        Ui.Run(Sub()
                   Key("syuSyCode1", "20001")
                   Key("syuSu1", "1")
                   F.btnSave.PerformClick()
               End Sub, "Yes")
        Open()
        Ui.Run(Sub() F.opHen.Checked = True)
        Dim henpin = NewPurchase("20002", "1")
        Ui.Run(Sub()
                   With MyProject.Forms.frmDenDel
                       .Show()
                       .cmbStartNen.SelectedItem = "2026" : .cmbStartMonth.SelectedItem = "02" : .cmbStartDay.SelectedItem = "01"
                       .cmbEndNen.SelectedItem = "2026" : .cmbEndMonth.SelectedItem = "02" : .cmbEndDay.SelectedItem = "28"
                       .RadioButton1.Checked = True
                       .toolstripDel.PerformClick()
                       .toolstripEnd.PerformClick()
                   End With
               End Sub, "Yes", "OK")
        Assert.Contains("件の出庫伝票を削除します", Ui.Last(2)(0))
        Dim left As New ArrayList
        ' fetchMei gives False when no row matches, so no issue slip from that month is left.
        Assert.False(Shelf.FETCHCLS.fetchMei("select * from FZ50 where FZ50010 = '5' and FZ50040 like '2026/02/%'", left))
        ' The purchase slip in the same date range survives the deletion.
        Assert.Equal("2", Rows("3", henpin)(0).FZ50020R)
    End Sub

    <Fact>
    Public Sub PickersFillTheSlip()
        Open()
        Ui.Run(Sub()
                   Raise(F.txtTrCode, "OnDoubleClick", EventArgs.Empty)
                   With MyProject.Forms.frmTkSelect
                       ' The kana tab and its list are touched first; the test then returns to the
                       ' code tab to pick.
                       .tkTab.SelectedIndex = 1
                       .cmbKana.SelectedIndex = 10
                       .tkTab.SelectedIndex = 0
                       Pick(.kenlist, "2001 ")
                       .btnOk.PerformClick()
                   End With
                   Assert.Equal("二千一商店", F.txtTrName.Text)
                   ' Products from each tab of the picker; the supplier tab is kept and reopened.
                   For t As Integer = 0 To 4
                       Key("shiSyCode" & (t + 1), Nothing, Keys.F1)
                       With MyProject.Forms.frmSySelect
                           ' Line t+1 picks with tab t for t from 0 to 3. At t = 4 no tab is set,
                           ' so the picker reopens on the tab kept from t = 3. At t = 3 and 4 the
                           ' chkTab click comes first and the pick is made in tklist.
                           If t < 4 Then .syTab.SelectedIndex = t
                           If t >= 3 Then Raise(.chkTab, "OnClick", EventArgs.Empty)
                           Pick(If(t = 1, .kanalist, If(t = 2, .bunlist, If(t >= 3, .tklist, .kenlist))), "20001 ")
                           .btnOk.PerformClick()
                       End With
                       Assert.Equal("二号ねじ", F.Controls.Find("shiSyName" & (t + 1), True)(0).Text)
                   Next
                   Key("shiBikoh", Nothing, Keys.F1)
                   With MyProject.Forms.frmBikoSelect
                       .biklist.SelectedItem = "二備考"
                       .btnOk.PerformClick()
                   End With
                   Assert.Equal("二備考", F.shiBikoh.Text)
                   ' A right click on the form opens frmCalc.
                   Raise(F, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
                   With MyProject.Forms.frmCalc
                       ' 1 + 2 = gives 3.
                       For Each b In { .cmd1, .cmdAdd, .cmd2, .cmdEq}
                           b.PerformClick()
                       Next
                       Assert.Equal("3", .txtAns.Text)
                       ' After '=' a digit starts a new entry, which takes one point only.
                       For Each b In { .cmd5, .cmddot, .cmd2, .cmddot}
                           b.PerformClick()
                       Next
                       ' The answer is compared after Trim, so any padding of the box's text does
                       ' not matter.
                       Assert.Equal("5.2", Trim(.txtAns.Text))
                       .toolstripEnd.PerformClick()
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub CalendarSetsTheSlipDate()
        Open()
        Ui.Run(Sub()
                   Dim cal = MyProject.Forms.frmCalend
                   Dim d As New Date(2026, 2, 20)
                   ' The date is picked as soon as the modal calendar runs.
                   AddHandler cal.Shown, Sub() cal.BeginInvoke(Sub() Raise(cal.MonthCalend, "OnDateSelected", New DateRangeEventArgs(d, d)))
                   F.ToolStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "カレンダー(&C)").PerformClick()
                   Assert.Equal({"2026", "02", "20"}, {F.cmbNen.Text, F.cmbMonth.Text, F.cmbDay.Text})
                   Assert.True(MyProject.Forms.ShelfNeo.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub ReenteredCodeKeepsTheTypedPriceAndAnIncompleteLineIsRefused()
        Open()
        Dim nextNo = Shelf.FETCHCLS.GetDenNo(0)
        Ui.Run(Sub()
                   Key("txtTrCode", "2001")
                   Key("shiSyCode1", "20001")
                   Key("shiSu1", "1")
                   Key("shiTanka1", "99")
                   ' Enter on the same code again must not bring back the stored 120 price; the
                   ' typed 99 stays.
                   Key("shiSyCode1", Nothing)
                   Assert.Equal("99.00", F.shiTanka1.Text)
                   Key("shiSyCode2", "20002")
                   F.btnSave.PerformClick()
               End Sub, "OK")
        Assert.Contains("取引明細テキストに未入力項目があります。", Ui.Last(1)(0))
        Assert.Equal(nextNo, Shelf.FETCHCLS.GetDenNo(0))
    End Sub

    <Fact>
    Public Sub ClosingAnUnsavedSlipCanBeRefused()
        Open()
        Ui.Run(Sub()
                   Key("txtTrCode", "2001")
                   Key("shiSyCode1", "20001")
                   ' Closing with unsaved entries asks first, and the "No" answer keeps the form
                   ' visible.
                   F.Close()
                   Assert.True(F.Visible)
               End Sub, "No")
        Assert.Contains("入力途中の伝票があります", Ui.Last(1)(0))
    End Sub
End Class
