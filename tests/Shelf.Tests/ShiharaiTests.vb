Imports System.IO
Imports System.Reflection
Imports Shelf.My

''' <summary>
''' Payments (支払): 支払予定表 (frmShiharai), 手形一覧表 (frmTegPRT), 手形期日入力 (frmTegINP),
''' 銀行設定 (frmMTBANK) and the payment slip's pickers (frmTgDate, frmBankSelect).
''' Own data: suppliers 4001-4004 closing on the 24th, slips 4001001... in 2026/04, banks 4xx.
''' </summary>
Public Class ShiharaiTests

    ''' <summary>
    ''' Shared by every test of the class, so the rows below go into the database once per run and
    ''' later tests find them already there.
    ''' </summary>
    Private Shared seeded As Boolean

    ''' <summary>
    ''' Starts the program, then loads the class's suppliers, slips and bank in one SQL batch. The
    ''' Fz50 and Ft10 strings each end with a semicolon, so they can simply be concatenated.
    ''' </summary>
    Private Shared Sub Seed()
        ' Called before the seeded check because FirstStart returns at once after its first run,
        ' and the database file must exist before anything is inserted.
        Program.FirstStart()
        If seeded Then Return
        seeded = True
        Dim sql As String = ""
        ' Opening balance 50,000 plus the 5,000 March purchase gives 前月残 55,000. Minus the two
        ' notes (30,000 + 5,000) that leaves 20,000. Adding purchases 11,000 and tax 1,000 gives
        ' 当月残 32,000.
        sql &= Ft10("4001", "支払テスト商店", "131", "1", 50000)
        ' Terms "025" show as 当月25 and fall on 2026/04/25. With no opening balance, the 7,000 note
        ' leaves 繰越額 -7,000, and purchase 8,000 less the 1,000 return gives 7,000.
        sql &= Ft10("4002", "四〇〇二物産", "025", "3", 0)
        ' No slips at all: it still shows 20,000 carried over on the schedule.
        sql &= Ft10("4003", "四〇〇三工業", "131", "3", 20000)
        ' Zero balance and no slips, so the payment list must leave it out.
        sql &= Ft10("4004", "休眠商会", "131", "3", 0)
        ' 4001: a purchase before the period, a purchase with its tax line in it, a note and a note
        ' without due date; 4002: a purchase, a return and a note.
        sql &= Fz50("3", "1", "2026/03/10", 4001000, 1, "4001", "S4001", "前月商品", "個", "1", 5, 1000, 5000, " ", " ")
        ' Slip 4001001 has three lines, with the tax line (item code zeicode) between two goods
        ' lines. The ledger must skip it when mapping rows back to slips.
        sql &= Fz50("3", "1", "2026/04/10", 4001001, 1, "4001", "S4001", "商品A", "個", "1", 10, 1000, 10000, " ", " ")
        sql &= Fz50("3", "1", "2026/04/10", 4001001, 2, "4001", "zeicode", "消費税", " ", "1", 0, 0, 1000, " ", " ")
        sql &= Fz50("3", "1", "2026/04/10", 4001001, 3, "4001", "S4002", "商品B", "個", "1", 2, 500, 1000, " ", " ")
        ' Kind 4, trade 5 is a note. The bank name goes in the name column, the memo in 備考 and the
        ' due date in the last text column.
        sql &= Fz50("4", "5", "2026/04/20", 4001002, 1, "4001", "T-4001", "みずほ 銀行", " ", "0", 0, 0, 30000, "四月分", "2026/07/31")
        ' A note with a blank due date: the supplier note list omits it, and the due-date input
        ' test settles it.
        sql &= Fz50("4", "5", "2026/04/21", 4001003, 1, "4001", "T-4002", "みずほ 銀行", " ", "0", 0, 0, 5000, " ", " ")
        sql &= Fz50("3", "1", "2026/04/15", 4002001, 1, "4002", "S4001", "商品A", "個", "3", 8, 1000, 8000, " ", " ")
        ' Trade "2" is a return, so 4002's month nets to 8,000 - 1,000 = 7,000.
        sql &= Fz50("3", "2", "2026/04/16", 4002002, 1, "4002", "S4001", "商品A", "個", "3", 1, 1000, 1000, " ", " ")
        sql &= Fz50("4", "5", "2026/04/22", 4002003, 1, "4002", "T-4003", "四井銀行", " ", "0", 0, 0, 7000, " ", "2026/06/30")
        ' Bank 402 has the same name the notes carry; the bank picker test selects it by this
        ' code.
        sql &= "insert into BANK(BANKCODE,BANKNAME) values('402','みずほ 銀行')"
        Ui.Run(Sub()
                   ' Closing day 24 is added only when absent, so running against an existing
                   ' database gives no second row.
                   If Not Shelf.FETCHCLS.existCheck("select * from FS42 where FS42010 = '24'") Then
                       Shelf.FETCHCLS.exeSQL("insert into FS42(FS42010) values('24')")
                   End If
                   ' exeSQL reports success as a Boolean, so a failed batch fails the first test
                   ' that seeds.
                   Assert.True(Shelf.FETCHCLS.exeSQL(sql))
               End Sub)
    End Sub

    ' A supplier as frmMT10 writes it, closing on the 24th.
    Private Shared Function Ft10(code As String, name As String, yaku As String, zei As String, zan As Long) As String
        ' Values are positional: a leading '1', code, name, seven blank texts, closing day, terms,
        ' tax kind, two '1' flags and the opening balance. Texts are pasted between quotes as they
        ' are, so they must not contain a quote.
        Return "insert into FT10 values('1','" & code & "','" & name & "',' ',' ',' ',' ',' ',' ',' ','24','" & yaku & "','" & zei & "','1','1'," & zan & ");"
    End Function

    ' A slip line with the columns FETCHCLS.SaveSlip.vb writes (kind 3 purchase lines, kind 4 payments).
    Private Shared Function Fz50(kub As String, tr As String, dt As String, no As Long, line As Integer, code As String,
                                 sy As String, name As String, unit As String, zei As String, su As Long, tanka As Long,
                                 kin As Long, biko As String, tgDate As String) As String
        ' The date fills three columns (two after the trade kind and the last one). Amount is
        ' followed by two zeros, then memo, note due date and closing day '24'.
        Return "insert into FZ50 values('" & kub & "','" & tr & "','" & dt & "','" & dt & "'," & no & "," & line & ",'" & code &
               "','000','000','000','000','" & sy & "','000','" & name & "',' ','" & unit & "','" & zei & "'," & su & "," & tanka &
               "," & kin & ",0,0,'" & biko & "','" & tgDate & "','24','0','" & dt & "');"
    End Function

    ''' <summary>
    ''' Adds the text when the combo lacks it, so a year such as 2026 can be chosen even when the
    ''' form's list doesn't offer it.
    ''' </summary>
    Private Shared Sub Pick(cmb As ComboBox, text As String)
        If Not cmb.Items.Contains(text) Then cmb.Items.Add(text)
        cmb.SelectedItem = text
    End Sub

    ''' <summary>
    ''' Calls a non-public instance handler with the target as sender and EventArgs.Empty. Setting
    ''' SelectedIndex or Checked in code does not raise a Click, so handlers must be called this
    ''' way. An unknown name makes GetMethod return Nothing and the call throw.
    ''' </summary>
    Private Shared Sub Invoke(target As Object, name As String)
        target.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {target, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Each row becomes its subitem texts joined by "|", the first being the item's own text. Blank
    ''' cells give adjacent bars, as in "|||【前月繰越】".
    ''' </summary>
    Private Shared Function ViewRows(view As ListView) As List(Of String)
        Return view.Items.Cast(Of ListViewItem).Select(Function(r) String.Join("|", r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList
    End Function

    Private Shared Function Note(no As Long) As Shelf.FETCHCLS.FZ50TYPE
        Dim list As New ArrayList
        Ui.Run(Sub() Shelf.FETCHCLS.fetchMei("select * from FZ50 where FZ50010 = '4' and FZ50020 = '5' and FZ50060 = 1 and FZ50050 = " & no, list))
        Return CType(list(0), Shelf.FETCHCLS.FZ50TYPE)
    End Function

    ''' <summary>
    ''' Returns the bank's name, or Nothing when no row has the code; the deletion check relies on
    ''' that Nothing.
    ''' </summary>
    Private Shared Function Bank(code As String) As String
        Dim list As New ArrayList
        Ui.Run(Sub() Shelf.FETCHCLS.fetchBANK("select * from BANK where BANKCODE = '" & code & "'", list))
        Return list.Cast(Of Shelf.FETCHCLS.BANKTYPE).Select(Function(b) b.BANKNAME_R).FirstOrDefault
    End Function

    ' Runs the form's print job into a preview and returns the number of pages it made.
    Private Shared Function PrintPages(f As Object, Optional afterPage As Action = Nothing) As Integer
        ' Calls the form's own print setup first, which leaves the document in prtDoc. The
        ' optional action is attached after that setup, so it runs after the handlers already on
        ' PrintPage, once the page is drawn.
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        f.GetType.GetMethod("intPrint", flags).Invoke(f, Nothing)
        Dim doc = CType(f.GetType.GetField("prtDoc", flags).GetValue(f), Drawing.Printing.PrintDocument)
        If afterPage IsNot Nothing Then AddHandler doc.PrintPage, Sub() afterPage()
        ' A preview controller renders pages to images instead of a printer, and
        ' GetPreviewPageInfo has one entry per page made.
        Dim pc As New Drawing.Printing.PreviewPrintController
        doc.PrintController = pc
        doc.Print()
        Return pc.GetPreviewPageInfo.Length
    End Function

    ' The value of a Static local of the form's print routine (held in a field named "...$name").
    Private Shared Function StaticLocal(f As Object, name As String) As Long
        ' Finds the first non-public instance field whose name ends in "$" plus the local's name.
        ' First throws if the routine has no such local.
        Return CLng(f.GetType.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).First(Function(x) x.Name.EndsWith("$" & name)).GetValue(f))
    End Function

    ' The toolstrip Excel button: Yes to start, OK to the completion message.
    Private Shared Sub Excel(f As Form)
        ' Item 2 of the toolstrip is the Excel button. The two queued answers go to its
        ' confirmation and then to its completion message.
        Ui.Run(Sub() CType(f.Controls("ToolStrip"), ToolStrip).Items(2).PerformClick(), "Yes", "OK")
        Assert.Contains("データ出力が完了しました。", Ui.Last(1)(0))
        ' The last two messages are the confirmation and the completion; any dialog answered
        ' off-script would appear here as UNEXPECTED.
        Assert.DoesNotContain(Ui.Last(2), Function(m) m.StartsWith("UNEXPECTED"))
    End Sub

    ''' <summary>
    ''' The export writes one tab-separated text file per sheet under the program folder's excel
    ''' directory, named after the sheet.
    ''' </summary>
    Private Shared Function Sheet(name As String) As String
        Return File.ReadAllText(Path.Combine(Ui.AppPath, "excel", name & ".txt"))
    End Function

    ''' <summary>
    ''' Removed before each export so a file left by an earlier test cannot satisfy the assertions.
    ''' </summary>
    Private Shared Sub NoSheet(name As String)
        File.Delete(Path.Combine(Ui.AppPath, "excel", name & ".txt"))
    End Sub

    ' Opens 支払予定表 on closing 2026/04/24 with the given tab and searches.
    Private Shared Function Shiharai(tab As Integer) As Shelf.frmShiharai
        ' Returns the default instance, so a second call reuses the same form with whatever it
        ' already holds.
        Dim f As Shelf.frmShiharai = Nothing
        Ui.Run(Sub()
                   Menu("締日処理", "支払予定表")
                   f = MyProject.Forms.frmShiharai
                   Pick(f.cmbNen, "2026")
                   Pick(f.cmbMonth, "04")
                   Pick(f.cmbDay, "24")
                   f.shimePage.SelectedIndex = tab
                   ' The tab's handler is called by hand, then toolstrip item 0 runs the search
                   ' for the chosen closing date and tab.
                   Invoke(f, "shimePage_Click")
                   f.ToolStrip.Items(0).PerformClick()
               End Sub)
        Return f
    End Function

    <Fact>
    Public Sub PaymentListTotalsTheClosingAndGoesToExcel()
        Seed()
        Dim f = Shiharai(0)
        ' Each row runs from code to tax kind; 4001's figures are traced at the supplier seeds.
        Dim rows = ViewRows(f.shimeView)
        ' コード|仕入先名|前月残|支払額|差引額|仕入額|消費税|当月残|約定|税
        Assert.Contains("4001|支払テスト商店|55,000|35,000|20,000|11,000|1,000|32,000|翌月末|伝", rows)
        Assert.DoesNotContain(rows, Function(r) r.StartsWith("4004|"))
        NoSheet("Sheet1")
        Excel(f)
        Dim xl = Sheet("Sheet1")
        ' The export's headers differ from the view's (前回請求額 for 前月残, and so on) and it has no 税
        ' column.
        Assert.Contains("コード	仕入先名	前回請求額	支払額	繰越額	仕入額	消費税	今回請求額	約定", xl)
        Assert.Contains("4001	支払テスト商店	55,000	35,000	20,000	11,000	1,000	32,000	翌月末", xl)
    End Sub

    <Fact>
    Public Sub ScheduleSortsByDueDateWithSubtotalsAndGoesToExcel()
        Seed()
        Dim f = Shiharai(1)
        Ui.Run(Sub()
                   f.chkSort.Checked = True
                   ' Sorting happens in the click handler, so ticking the box alone would leave
                   ' the order unchanged.
                   Invoke(f, "chkSort_Click")
               End Sub)
        Dim rows = ViewRows(f.harView)
        ' コード|仕入先名|約定|繰越額|仕入額|消費税|支払予定額|支払予定日|残高, sorted by 支払予定日
        Dim r4002 = rows.IndexOf("4002|四〇〇二物産|当月25|-7,000|7,000|0|7,000|2026/04/25|0")
        ' Only the start of the 04/25 subtotal is matched; its figures are not checked.
        Dim kei0425 = rows.FindIndex(Function(r) r.StartsWith("|【2026/04/25 小計】|"))
        Dim r4001 = rows.IndexOf("4001|支払テスト商店|翌月末|20,000|11,000|1,000|12,000|2026/05/31|32,000")
        Dim r4003 = rows.IndexOf("4003|四〇〇三工業|翌月末|20,000|0|0|0|2026/05/31|20,000")
        ' Both 翌月末 suppliers fall on 2026/05/31. 繰越 20,000 + 20,000 = 40,000, 支払予定 11,000 + 1,000
        ' = 12,000, and 残高 32,000 + 20,000 = 52,000.
        Dim kei0531 = rows.IndexOf("|【2026/05/31 小計】||40,000|11,000|1,000|12,000||52,000")
        ' The order between 4001 and 4003 inside their group is left open, so only their span is
        ' compared with the subtotals. The rows are passed as the failure text.
        Assert.True(r4002 >= 0 AndAlso r4002 < kei0425 AndAlso kei0425 < Math.Min(r4001, r4003) AndAlso Math.Max(r4001, r4003) < kei0531, String.Join(vbLf, rows))
        NoSheet("Sheet1")
        Excel(f)
        Dim xl = Sheet("Sheet1")
        Assert.Contains("コード	仕入先名	約定日	繰越額	仕入額	消費税額	支払予定額	支払予定日	残高", xl)
        Assert.Contains("4002	四〇〇二物産	当月25	-7,000	7,000	0	7,000	2026/04/25	0", xl)
        Assert.Contains("	【2026/05/31 小計】		40,000	11,000	1,000	12,000		52,000", xl)
    End Sub

    <Fact>
    Public Sub LedgerShowsTheSupplierSlipsMapsRowsBackToSlipsAndGoesToExcel()
        Seed()
        Dim f = Shiharai(2)
        Dim slips As New List(Of Long)
        Ui.Run(Sub()
                   ' The header row is both ticked and selected before the click handler fills the
                   ' detail list for it.
                   Dim row = f.har_header.Items.Cast(Of ListViewItem).First(Function(r) r.Text = "4001")
                   row.Checked = True
                   row.Selected = True
                   Invoke(f, "har_header_Click")
                   ' The slip a double-click opens: row n of the list is entry n-1 without the tax lines.
                   Dim meisai As New ArrayList
                   Assert.True(Shelf.COMMONMDL.伝票明細再編成(f.GetType.GetField("FZ50ArrayList", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), meisai))
                   ' Row 0 is the carried-over balance and the last row is the 伝票形式 footer, so
                   ' only rows 1 to Count-2 map to entries.
                   For i = 1 To f.har_meisai.Items.Count - 2
                       slips.Add(CType(meisai(i - 1), Shelf.FETCHCLS.FZ50TYPE).FZ50050R)
                   Next
               End Sub)
        Dim rows = ViewRows(f.har_meisai)
        ' 伝票日付|伝票No|取引|商品名など|数量|単位|単価|金額|税|支払額|差引額
        Assert.Equal("|||【前月繰越】|||||||55,000", rows(0))
        Assert.Equal("2026/04/10|4001001|仕入|商品A|10|個|1000.00|10,000|外||65,000", rows(1))
        Assert.Equal("||仕入|商品B|2|個|500.00|1,000|外||66,000", rows(2))
        Assert.Equal("2026/04/20|4001002|手形　|四月分|||T-4001|2026/07/31||30,000|36,000", rows(3))
        Assert.StartsWith("|||伝票形式;", rows.Last)
        ' Both goods rows come from slip 4001001, then one row for each note.
        Assert.Equal({4001001L, 4001001L, 4001002L, 4001003L}, slips)
        ' The ledger's sheet is named after the supplier, not Sheet1.
        NoSheet("支払テスト商店")
        Excel(f)
        Dim xl = Sheet("支払テスト商店")
        Assert.Contains("4001 支払テスト商店", xl)
        Assert.Contains("					【繰越残高】								55,000", xl)
        Assert.Contains("2026/04/10	4001001	1	仕入	S4001	商品A", xl)
    End Sub

    <Fact>
    Public Sub LedgerLinesLeftAfterPrintingOtherSuppliersAreNotOpened()
        Seed()
        Dim f = Shiharai(2)
        Ui.Run(Sub()
                   For Each r As ListViewItem In f.har_header.Items
                       ' Two suppliers are ticked, so printing goes on past 4001 to 4002 and
                       ' leaves the detail list empty afterwards.
                       r.Checked = (r.Text = "4001" Or r.Text = "4002")
                   Next
                   Dim first = f.har_header.Items.Cast(Of ListViewItem).First(Function(r) r.Text = "4001")
                   first.Selected = True
                   Invoke(f, "har_header_Click")
                   Assert.NotEmpty(f.har_meisai.Items)
                   PrintPages(f)
                   Assert.Empty(f.har_meisai.Items)
                   ' Shown again, a line opens its own slip.
                   Invoke(f, "har_header_Click")
                   ' A visible input form is disposed so the default instance read after the
                   ' double-click is the one that the double-click opened.
                   If MyProject.Forms.frmInpDen.Visible Then MyProject.Forms.frmInpDen.Dispose()
                   ' Row 3 is the 4001002 note; the slip number comes back padded to ten digits.
                   f.har_meisai.Items(3).Selected = True
                   Invoke(f, "har_meisai_DoubleClick")
                   Dim d = MyProject.Forms.frmInpDen
                   Assert.Equal("0004001002 4001", d.txtDenNo.Text & " " & d.txtTrCode.Text)
                   d.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub LedgerPrintsOnlyTheTickedSupplierEveryTime()
        Seed()
        Dim f = Shiharai(2)
        Dim pages As New List(Of Integer)
        Ui.Run(Sub()
                   For Each r As ListViewItem In f.har_header.Items
                       ' Only 4002 is ticked and nothing is selected, so the print must come from
                       ' the ticks alone.
                       r.Checked = (r.Text = "4002")
                   Next
                   pages.Add(PrintPages(f))
                   ' A second print on the same form must give the same single page, with nothing
                   ' left over from the first run.
                   pages.Add(PrintPages(f))
               End Sub)
        Assert.Equal({1, 1}, pages)
    End Sub

    <Fact>
    Public Sub LedgerPrintNumbersEachPageOnceAndPrintsTaxRowsWhenAsked()
        Seed()
        ' 4005: slips of 50, 120 and 28 lines at 10, each with its tax row, so that the second
        ' page starts with a tax row and the second slip runs over three pages.
        Dim sql = Ft10("4005", "五十行商店", "131", "1", 0)
        For s = 1 To 3
            ' Line counts per slip; slips are dated 2026/04/01 to 2026/04/03 and numbered 4005001
            ' to 4005003.
            Dim lines = {50, 120, 28}(s - 1)
            For i = 1 To lines
                sql &= Fz50("3", "1", "2026/04/0" & s, 4005000 + s, i, "4005", "S4001", "商品A", "個", "1", 1, 10, 10, " ", " ")
            Next
            ' The tax row follows each slip's last line with amount 1, so its presence in a total
            ' would show as a non-multiple of 10.
            sql &= Fz50("3", "1", "2026/04/0" & s, 4005000 + s, lines + 1, "4005", "zeicode", "消費税", " ", "1", 0, 0, 1, " ", " ")
        Next
        Ui.Run(Sub() Assert.True(Shelf.FETCHCLS.exeSQL(sql)))
        ' The 4005 rows are removed even on failure, because every test shares the seeded database
        ' and other totals would change.
        Try
            Dim f = Shiharai(2)
            Dim numbers As New List(Of String)
            Dim pages As New List(Of Integer)
            Ui.Run(Sub()
                       For Each r As ListViewItem In f.har_header.Items
                           r.Checked = (r.Text = "4005")
                       Next
                       ' Read after each page: the form's page counter and the running taxable
                       ' total. For example 280 is the third slip's 28 lines at 10.
                       pages.Add(PrintPages(f, Sub() numbers.Add(StaticLocal(f, "intPrtPage") & ":" & StaticLocal(f, "lngTotalKin"))))
                       ' Asked for, the tax rows take a line each and need a fifth page.
                       f.chkDenZei.Checked = True
                       pages.Add(PrintPages(f))
                   End Sub)
            ' After each page: its number, which goes back to 0 after the supplier's last, and the
            ' taxable total of the slip in hand, which runs on across pages.
            Assert.Equal({"1:500", "2:500", "3:1000", "0:280"}, numbers)
            Assert.Equal({4, 5}, pages)
        Finally
            Ui.Run(Sub() Shelf.FETCHCLS.exeSQL("delete from FZ50 where FZ50070 = '4005';delete from FT10 where FT10020 = '4005'"))
        End Try
    End Sub

    <Fact>
    Public Sub LedgerTickedBeforeATabChangeCanStillBePrinted()
        Seed()
        Dim f = Shiharai(2)
        Ui.Run(Sub()
                   ' The tick is set before two tab changes; print (item 1) and Excel (item 2)
                   ' must still be enabled on coming back.
                   f.har_header.Items.Cast(Of ListViewItem).First(Function(r) r.Text = "4002").Checked = True
                   f.shimePage.SelectedIndex = 0
                   Invoke(f, "shimePage_Click")
                   f.shimePage.SelectedIndex = 2
                   Invoke(f, "shimePage_Click")
                   Dim tools = CType(f.Controls("ToolStrip"), ToolStrip).Items
                   Assert.True(tools(1).Enabled And tools(2).Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub LedgerExcelAfterASearchOnAnotherTabExportsTheLedger()
        Seed()
        Dim f = Shiharai(2)
        ' The same default instance runs a search on tab 0, so the later export must still choose
        ' the ledger from tab 2's ticks.
        Shiharai(0)
        Ui.Run(Sub()
                   f.shimePage.SelectedIndex = 2
                   Invoke(f, "shimePage_Click")
                   f.har_header.Items.Cast(Of ListViewItem).First(Function(r) r.Text = "4002").Checked = True
               End Sub)
        NoSheet("四〇〇二物産")
        Excel(f)
        Assert.Contains("4002 四〇〇二物産", Sheet("四〇〇二物産"))
    End Sub

    <Fact>
    Public Sub NoteListBySupplierShowsDatedNotesAndGoesToExcel()
        Seed()
        Dim f As Shelf.frmTegPRT = Nothing
        Ui.Run(Sub()
                   Menu("仕入管理", "手形一覧表")
                   f = MyProject.Forms.frmTegPRT
                   f.tgTab.SelectedIndex = 0
                   ' opTk lists by supplier; clicking the option fills mkView.
                   f.opTk.PerformClick()
               End Sub)
        Dim rows = ViewRows(f.mkView)
        ' 取引先名|手形期日|振出日|伝票No|手形No|金額|銀行名|備考; a note without due date is not listed
        Assert.Contains("支払テスト商店|2026/07/31|2026/04/20|4001002|T-4001|30,000|みずほ 銀行|四月分", rows)
        ' The blank memo comes through as a single space.
        Assert.Contains("四〇〇二物産|2026/06/30|2026/04/22|4002003|T-4003|7,000|四井銀行| ", rows)
        NoSheet("Sheet1")
        Excel(f)
        Dim xl = Sheet("Sheet1")
        Assert.Contains("取引先別未決済手形一覧表", xl)
        Assert.Contains("四〇〇二物産	2026/06/30	2026/04/22	4002003	T-4003	7,000	四井銀行", xl)
    End Sub

    <Fact>
    Public Sub NoteListPrintRunsTheDueDateGroupAndTheTotalOnAcrossPages()
        Seed()
        ' 51 notes of 100 due on one day, the last in date order: a group longer than a page.
        Dim sql = ""
        For i = 1 To 51
            ' Due 2099/12/31, later than any seeded note, so all 51 sort last by due date as one
            ' group.
            sql &= Fz50("4", "5", "2026/04/23", 4009000 + i, 1, "4009", "T-9" & i, "四井銀行", " ", "0", 0, 0, 100, " ", "2099/12/31")
        Next
        Ui.Run(Sub() Assert.True(Shelf.FETCHCLS.exeSQL(sql)))
        Try
            Dim pages = 0
            Ui.Run(Sub()
                       Menu("仕入管理", "手形一覧表")
                       Dim f = MyProject.Forms.frmTegPRT
                       f.tgTab.SelectedIndex = 0
                       f.opDay.PerformClick()
                       Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
                       ' The notes in the order the form prints them, used to work out what each
                       ' page should have totalled.
                       Dim notes = CType(f.GetType.GetField("tegArray", flags).GetValue(f), ArrayList).Cast(Of Shelf.FETCHCLS.FZ50TYPE).ToList
                       ' After each page but the last: the total of the notes printed so far, and
                       ' the subtotal of the last one's due date.
                       pages = PrintPages(f, Sub()
                                                 ' startIdx is the index of the next note to print,
                                                 ' which is also the count printed so far; 0 means
                                                 ' there is nothing to check.
                                                 Dim done = CInt(StaticLocal(f, "startIdx"))
                                                 If done = 0 Then Return
                                                 Dim printed = notes.Take(done)
                                                 Dim due = notes(done - 1).FZ50240R
                                                 ' Running total of all notes printed so far; for
                                                 ' example 20 of the group after page one add 2,000
                                                 ' besides the earlier notes.
                                                 Assert.Equal(printed.Sum(Function(n) n.FZ50200R), StaticLocal(f, "total"))
                                                 Assert.Equal(printed.Where(Function(n) n.FZ50240R = due).Sum(Function(n) n.FZ50200R), StaticLocal(f, "subTotal"))
                                             End Sub)
                   End Sub)
            ' More than one page, so the checks after each page ran at least once.
            Assert.True(pages > 1)
        Finally
            Ui.Run(Sub() Shelf.FETCHCLS.exeSQL("delete from FZ50 where FZ50070 = '4009'"))
        End Try
    End Sub

    <Fact>
    Public Sub NoteDueDateInputSettlesTheNote()
        Seed()
        Dim f As Shelf.frmTegINP = Nothing
        Ui.Run(Sub()
                   Menu("仕入管理", "手形期日入力")
                   f = MyProject.Forms.frmTegINP
                   ' Saving with no note selected must only show a message.
                   f.ToolStrip.Items(0).PerformClick()
               End Sub, "OK")
        Assert.Contains("手形を選択してください", Ui.Last(1)(0))
        Ui.Run(Sub()
                   ' Column 4 holds the note number; selecting T-4002 loads slip 4001003.
                   f.tgView.Items.Cast(Of ListViewItem).First(Function(r) r.SubItems(4).Text = "T-4002").Selected = True
                   Assert.Equal("4001003", f.lblDenNo.Text)
                   ' February 30 does not exist, so the save is refused and FZ50240 keeps its
                   ' seeded blank.
                   f.txtTgDate.Text = "2026/02/30"
                   f.ToolStrip.Items(0).PerformClick()
               End Sub, "OK")
        Assert.Contains("手形期日が正しくありません", Ui.Last(1)(0))
        Assert.Equal(" ", Note(4001003).FZ50240R)
        Ui.Run(Sub()
                   ' A single-digit month is accepted and stored zero-padded as 2026/08/31; the
                   ' settle box stores "1" in FZ50260.
                   f.txtTgDate.Text = "2026/8/31"
                   f.chkKessai.Checked = True
                   f.ToolStrip.Items(0).PerformClick()
               End Sub)
        Assert.Equal("2026/08/31", Note(4001003).FZ50240R)
        Assert.Equal("1", Note(4001003).FZ50260R)
        ' A settled note drops out of the input list.
        Assert.DoesNotContain(ViewRows(f.tgView), Function(r) r.Contains("T-4002"))
        ' A settled note is on the settled side of 手形一覧表.
        Dim p As Shelf.frmTegPRT = Nothing
        Ui.Run(Sub()
                   Menu("仕入管理", "手形一覧表")
                   p = MyProject.Forms.frmTegPRT
                   ' Tab 1 of 手形一覧表 lists settled notes.
                   p.tgTab.SelectedIndex = 1
                   p.ToolStrip.Items(0).PerformClick()
               End Sub)
        Assert.Contains(ViewRows(p.ksView), Function(r) r.Contains("|4001003|") AndAlso r.Contains("|T-4002|5,000|"))
    End Sub

    <Fact>
    Public Sub BankMasterAddsChangesAndDeletesBanks()
        Seed()
        Dim f As Shelf.frmMTBANK = Nothing
        Ui.Run(Sub()
                   Menu("台帳管理", "銀行設定")
                   f = MyProject.Forms.frmMTBANK
                   ' A name without a code is refused with the one queued OK.
                   f.bkname.Text = "四井 住友銀行"
                   f.ToolStrip.Items(0).PerformClick()
               End Sub, "OK")
        Assert.Contains("銀行コードが未入力です", Ui.Last(1)(0))
        Ui.Run(Sub()
                   ' The first save of 401 shows no message; the second, with a different name,
                   ' hits the duplicate check and answers the OK.
                   f.bkcode.Text = "401"
                   f.ToolStrip.Items(0).PerformClick()
                   ' Code and name are set again so the duplicate check sees 401 whatever the
                   ' first save left in the fields.
                   f.bkcode.Text = "401"
                   f.bkname.Text = "別の銀行"
                   f.ToolStrip.Items(0).PerformClick()
               End Sub, "OK")
        Assert.Contains("コードが重複しています", Ui.Last(1)(0))
        ' The duplicate save left the first name in place.
        Assert.Equal("四井 住友銀行", Bank("401"))
        Ui.Run(Sub()
                   ' opsyu switches to changing; picking 401 and calling the list's click handler
                   ' loads it for editing.
                   f.opsyu.PerformClick()
                   f.bklist.SelectedIndex = f.bklist.FindString("401")
                   Invoke(f, "bklist_Click")
                   f.bkname.Text = "四井住友銀行"
                   f.ToolStrip.Items(0).PerformClick()
               End Sub)
        Assert.Equal("四井住友銀行", Bank("401"))
        Ui.Run(Sub()
                   ' opdel switches to deleting; the save asks for confirmation, answered Yes.
                   f.opdel.PerformClick()
                   f.bklist.SelectedIndex = f.bklist.FindString("401")
                   Invoke(f, "bklist_Click")
                   f.ToolStrip.Items(0).PerformClick()
               End Sub, "Yes")
        Assert.Null(Bank("401"))
    End Sub

    <Fact>
    Public Sub SlipPickersFillTheNoteDueDateAndBank()
        Seed()
        Dim days As Integer
        Dim dueDate As String = Nothing
        Dim bankName As String = Nothing
        Dim year As String = Nothing
        Ui.Run(Sub()
                   Dim d = MyProject.Forms.frmTgDate
                   d.Show()
                   ' The first leap year the picker offers; First throws if it lists none.
                   year = d.cmbNen.Items.Cast(Of String).First(Function(y) Date.IsLeapYear(CInt(y)))
                   d.cmbNen.SelectedItem = year
                   ' Choosing 01 before 02 makes sure the month changes to 02, so the day list is
                   ' rebuilt for February: 29 days in a leap year.
                   d.cmbMonth.SelectedItem = "01"
                   d.cmbMonth.SelectedItem = "02"
                   days = d.cmbDay.Items.Count
                   d.cmbDay.SelectedItem = "29"
                   ' OK writes the date into the slip input form's due-date box.
                   d.btnOk.PerformClick()
                   dueDate = MyProject.Forms.frmInpDen.harTgDate.Text
               End Sub)
        Assert.Equal(29, days)
        Assert.Equal(year & "/02/29", dueDate)
        Ui.Run(Sub()
                   Dim b = MyProject.Forms.frmBankSelect
                   b.Show()
                   ' With no bank selected, OK shows the one queued message and leaves the form
                   ' open for the second try.
                   b.bklist.SelectedIndex = -1
                   b.btnOk.PerformClick()
                   ' FindString matches the start of an entry, so "402" finds the entry for that
                   ' bank code.
                   b.bklist.SelectedIndex = b.bklist.FindString("402")
                   b.btnOk.PerformClick()
                   bankName = MyProject.Forms.frmInpDen.harTgBkName.Text
               End Sub, "OK")
        Assert.Contains("銀行を選択してください", Ui.Last(1)(0))
        Assert.Equal("みずほ 銀行", bankName)
    End Sub

End Class
