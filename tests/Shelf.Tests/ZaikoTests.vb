Imports System.IO
Imports Shelf.My

''' <summary>Stocktaking (frmTana), the monthly stock report (frmZaiko) and the in/out ledger (frmZaikoMei).</summary>
Public Class ZaikoTests
    ''' <summary>
    ''' Shared across every test in the class, so the seed inserts run once per test process however
    ''' many tests call Seed.
    ''' </summary>
    Private Shared seeded As Boolean

    ' Shelves 6A/6B; in 2026/06 product 60001 (6A) 10 in at 100, 4 out; 60002 (6B) 5 in at 200,
    ' 2 out, 5 in at 260; rows as FETCHCLS.SaveSlip.vb writes purchase (kind 3) and issue (kind 5) lines.
    ' 60001 counted 3 in 2026/09, 1 out on 2026/10/01.
    Private Shared Sub Seed()
        ' Program.FirstStart runs on every call, before the guard, so each test starts from it
        ' even when the rows are already in place.
        Program.FirstStart()
        If seeded Then Return
        ' The flag is set before the inserts run, so a failed seed is not retried by later tests.
        seeded = True
        Dim sql = "insert into FS49 values('6A');insert into FS49 values('6B');" & Fs30("60001", "在庫テスト１", "6A", 100) & Fs30("60002", "在庫テスト２", "6B", 200) &
            Fz50("3", "1", "2026/06/05", 600001, 1, "6001", "60001", 10, 100, 1000) &
            Fz50("3", "1", "2026/06/05", 600001, 99, "6001", "合計", 0, 0, 1000) &
            Fz50("3", "1", "2026/06/06", 600002, 1, "6001", "60002", 5, 200, 1000) &
            Fz50("5", "2", "2026/06/07", 600004, 1, "6002", "60002", 2, 0, 0) &
            Fz50("3", "1", "2026/06/08", 600005, 1, "6001", "60002", 5, 260, 1300) &
            Fz50("5", "2", "2026/06/10", 600003, 1, "6002", "60001", 4, 0, 0) &
            "insert into FZ60 values('2026/09','60001','601','6A',3,100,0,' ');" &
            Fz50("5", "2", "2026/10/01", 600006, 1, "6002", "60001", 1, 0, 0)
        ' initDataSet: the settings a later start loads (ShelfNeo.vb:62).
        Ui.Run(Sub() Assert.True(Shelf.FETCHCLS.exeSQL(sql) And Shelf.FETCHCLS.initDataSet()))
    End Sub

    ''' <summary>
    ''' Arguments are spliced into the statement without escaping, so a value must not contain a
    ''' single quote. genka goes in unquoted as a number and tana fills the shelf column the
    ''' stocktaking search filters on.
    ''' </summary>
    Private Shared Function Fs30(code As String, name As String, tana As String, genka As Single) As String
        Return "insert into FS30 values('" & code & "','601','" & name & "',' ',' ','個',0," & genka & ",0,'" & tana & "','1','1',' ');"
    End Function

    ''' <summary>
    ''' The slip date d is written into three columns, the two after tr and the last one. The shelf
    ''' column is always '6A' whatever the product.
    ''' </summary>
    Private Shared Function Fz50(kind As String, tr As String, d As String, no As Long, line As Integer, partner As String,
                                 code As String, su As Long, tanka As Single, kin As Long) As String
        Return "insert into FZ50 values('" & kind & "','" & tr & "','" & d & "','" & d & "'," & no & "," & line & ",'" & partner &
            "','000','000','000','6A','" & code & "','601','name',' ','個','1'," & su & "," & tanka & "," & kin & ",0,0,' ','  ','31','0','" & d & "');"
    End Function

    ''' <summary>
    ''' Matches the exact item text, mnemonic '&amp;' included. It looks at the form's control named
    ''' "ToolStrip" and one level of drop-down items, and returns the first hit.
    ''' </summary>
    Private Shared Function Tool(f As Form, text As String) As ToolStripItem
        Dim strip = CType(f.Controls("ToolStrip"), ToolStrip)
        For Each i As ToolStripItem In strip.Items
            If i.Text = text Then Return i
            If TypeOf i Is ToolStripDropDownButton Then
                For Each d As ToolStripItem In CType(i, ToolStripDropDownButton).DropDownItems
                    If d.Text = text Then Return d
                Next
            End If
        Next
        ' Throws instead of returning Nothing, so a renamed button fails the test at lookup rather
        ' than at PerformClick.
        Throw New Exception("no tool " & text)
    End Function

    ''' <summary>
    ''' Preview tests assert on report text files read from Ui.AppPath, such as ZAIKO.txt and
    ''' ZAIKOMEI.txt.
    ''' </summary>
    Private Shared Function ReadOut(name As String) As String
        Return File.ReadAllText(Path.Combine(Ui.AppPath, name))
    End Function

    Private Shared Sub Invoke(f As Object, name As String)
        ' Calls a private instance handler with the form as sender and empty args, as the UI event
        ' would. An unknown name makes GetMethod return Nothing, which throws here.
        f.GetType.GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
    End Sub

    Private Shared Function Row(view As ListView, code As String) As String
        ' SubItems includes the item's own text first, so the result starts with the code, e.g.
        ' "60001|在庫テスト１|…". First throws when no row has that code.
        Return String.Join("|", view.Items.Cast(Of ListViewItem).First(Function(r) r.Text = code).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
    End Function

    Private Shared Function Excel(sheet As String) As String
        ' Each exported sheet is read from AppPath\excel\<sheet>.txt, so a sheet name doubles as a
        ' file name.
        Return File.ReadAllText(Path.Combine(Ui.AppPath, "excel", sheet & ".txt"))
    End Function

    ' frmTana from the menu, on a tab for the month, shelves 6A to 6B, searched.
    Private Shared Function Tana(tab As Integer, Optional month As String = "06") As Shelf.frmTana
        ' The form is fetched in one Ui.Run and filled in a second, so it is fully shown before
        ' its controls are set.
        Dim f As Shelf.frmTana = Nothing
        Ui.Run(Sub()
                   Menu("棚卸管理(&T)")
                   f = MyProject.Forms.frmTana
               End Sub)
        Ui.Run(Sub()
                   f.cmbNen.Text = "2026"
                   f.cmbMonth.Text = month
                   f.chkAll.Checked = False
                   ' IndexOf returns -1 when the shelf is absent, which leaves the combo with no
                   ' selection rather than failing.
                   f.cmbStart.SelectedIndex = f.cmbStart.Items.IndexOf("6A")
                   f.cmbEnd.SelectedIndex = f.cmbEnd.Items.IndexOf("6B")
                   f.tanaPage.SelectedIndex = tab
                   ' Setting SelectedIndex in code does not raise the TabControl's Click event, so
                   ' the handler that switches pages is invoked directly.
                   Invoke(f, "tanaPage_Click")
                   ' Tabs 0 to 2 are searched; tab 3, the history list, is left as it opens.
                   If tab < 3 Then Tool(f, "検索(&S)").PerformClick()
               End Sub)
        Return f
    End Function

    Private Shared Function Fz60(code As String, Optional ym As String = "2026/06") As Shelf.FETCHCLS.FZ60TYPE
        Dim list As New ArrayList
        ' FZ60010 holds the year/month and FZ60020 the product code, as the query shows.
        Ui.Run(Sub() Shelf.FETCHCLS.fetchFZ60("select * from FZ60 where FZ60010 = '" & ym & "' and FZ60020 = '" & code & "'", list))
        ' Gives Nothing when no count row exists, which the history test relies on after deleting
        ' a month.
        Return If(list.Count = 0, Nothing, list(0))
    End Function

    Private Shared Sub ClearExcel(ParamArray sheets() As String)
        For Each sheet In sheets
            ' Cleared before each export so an assertion cannot pass on a file left by an earlier
            ' run. File.Delete does not throw when the file is absent.
            File.Delete(Path.Combine(Ui.AppPath, "excel", sheet & ".txt"))
        Next
    End Sub

    <Fact>
    Public Sub TanaSheetCreatesTheMonthsCountRowsPrintsAPagePerShelfAndExports()
        Seed()
        Dim f = Tana(0)
        ' Searching the sheet tab creates the month's FZ60 rows. The shelf and price come from
        ' FS30, which has 6A and 100 for 60001.
        Assert.Equal("6A", Fz60("60001").FZ60040R)
        Assert.Equal(100, Fz60("60001").FZ60060R)
        ' The sixth column, 6, is the book stock: 10 in − 4 out.
        Assert.StartsWith("60001|在庫テスト１|601|6A|6|", Row(f.printView, "60001"))
        Ui.Run(Sub() Tool(f, "プレビュー(&V)").PerformClick(), "Yes")
        Ui.Run(Sub()
                   ' prtDoc is private, so it is read by reflection to inspect the page setup.
                   Dim doc = CType(f.GetType.GetField("prtDoc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Drawing.Printing.PrintDocument)
                   Assert.True(doc.DefaultPageSettings.Landscape)
                   Assert.Contains("B4", doc.DefaultPageSettings.PaperSize.PaperName)
                   Dim pages As New Drawing.Printing.PreviewPrintController
                   ' A PreviewPrintController renders into memory, so Print produces countable
                   ' pages without a printer. The two pages are one each for shelves 6A and 6B.
                   doc.PrintController = pages
                   doc.Print()
                   Assert.Equal(2, pages.GetPreviewPageInfo.Length)
                   ' Preview dialogs are MDI children of ShelfNeo and are closed here so they do
                   ' not stay open into later tests.
                   MyProject.Forms.ShelfNeo.MdiChildren.OfType(Of PrintPreviewDialog).ToList.ForEach(Sub(p) p.Close())
               End Sub)
        ClearExcel("Sheet1")
        Ui.Run(Sub() Tool(f, "エクセル(&X)").PerformClick(), "Yes", "OK")
        Assert.Contains(vbLf & "60001" & vbTab & "在庫テスト１" & vbTab & "601" & vbTab & "6A" & vbTab & "6" & vbTab, Excel("Sheet1"))
    End Sub

    <Fact>
    Public Sub TanaBookStockAndPriceStartFromTheLastCount()
        Seed()
        ' Counted 3 in 2026/09, 1 out on 10/01 (month-end closing, FC00280 "31").
        Assert.StartsWith("60001|在庫テスト１|601|6A|2|", Row(Tana(0, "10").printView, "60001"))
        ' 60002 counted 2 at 150 in 2026/10 and none at 170 in 2026/11: December's row takes 150.
        Tana(0, "11")
        Ui.Run(Sub() Shelf.FETCHCLS.exeSQL("update FZ60 set FZ60050 = 2, FZ60060 = 150 where FZ60010 = '2026/10' and FZ60020 = '60002';" &
                                           "update FZ60 set FZ60050 = 0, FZ60060 = 170 where FZ60010 = '2026/11' and FZ60020 = '60002'"))
        ' Searching December after the edits has the price taken from October's row, where the
        ' count is 2, not November's, where it is 0.
        Tana(0, "12")
        Assert.Equal(150, Fz60("60002", "2026/12").FZ60060R)
    End Sub

    <Fact>
    Public Sub TanaEntrySavesTheCounts()
        Seed()
        Dim f = Tana(1)
        Ui.Run(Sub()
                   Assert.Equal("60001", f.txtSyCode1.Text)
                   ' The first entry row shows 60001 with its book stock of 6.
                   Assert.Equal("6", f.txtCho1.Text)
                   f.txtSu1.Text = "5"
                   Tool(f, "更新(&U)").PerformClick()
               End Sub, "Yes", "OK")
        Assert.Contains("棚卸データ登録が完了しました", Ui.Last(1)(0))
        Assert.Equal(5, Fz60("60001").FZ60050R)
    End Sub

    <Fact>
    Public Sub TanaDifferenceListShowsCountMinusBookAndExports()
        Seed()
        ' The first search creates June's rows so the update has something to change. The second
        ' search then re-reads them.
        Tana(2)
        Ui.Run(Sub() Shelf.FETCHCLS.exeSQL("update FZ60 set FZ60050 = 7 where FZ60010 = '2026/06' and FZ60020 = '60002'"))
        Dim f = Tana(2)
        ' 帳簿数 8, 棚卸数 7, 差異数 -1 at 200.00; 差異金額 -200.
        Dim r = Row(f.tanaPrintView, "60002").Split("|"c)
        ' Skipping code, name, 601 and shelf leaves book, count, difference and unit price. The
        ' difference is 7 − 8 = −1.
        Assert.Equal({"8", "7", "-1", "200.00"}, r.Skip(4).Take(4).ToArray)
        ' Column 10 is the difference amount: −1 × 200 = −200.
        Assert.Equal("-200", r(10))
        ClearExcel("Sheet1")
        Ui.Run(Sub() Tool(f, "エクセル(&X)").PerformClick(), "Yes", "OK")
        Assert.Contains(vbLf & "60002" & vbTab & "在庫テスト２" & vbTab & "601" & vbTab & "6B" & vbTab & "8" & vbTab & "7" & vbTab & "-1" & vbTab & "200.00", Excel("Sheet1"))
        ' With 在庫端数 切上げ a shortage of 1 at 200.25 is raised to -201.
        Dim price = "update FZ60 set FZ60060 = {0} where FZ60010 = '2026/06' and FZ60020 = '60002';update FC00 set FC00300 = '{1}'"
        Ui.Run(Sub() Assert.True(Shelf.FETCHCLS.exeSQL(String.Format(price, "200.25", "2")) And Shelf.FETCHCLS.initDataSet()))
        Try
            ' −1 × 200.25 = −200.25. Rounding up moves it away from zero, giving −201.
            Assert.Equal("-201", Row(Tana(2).tanaPrintView, "60002").Split("|"c)(10))
        Finally
            ' Restores price 200 and setting '1' even when the assertion fails, so other tests see
            ' the seeded values.
            Ui.Run(Sub() Assert.True(Shelf.FETCHCLS.exeSQL(String.Format(price, "200", "1")) And Shelf.FETCHCLS.initDataSet()))
        End Try
    End Sub

    <Fact>
    Public Sub TanaHistoryDeletesAMonthWithNoCounts()
        Seed()
        ' August is only searched, never counted, so its rows exist with no counts entered.
        Tana(0, "08")
        Assert.NotNull(Fz60("60001", "2026/08"))
        Dim f = Tana(3)
        Ui.Run(Sub()
                   ' Selecting in code raises no Click event, so tanaView_Click is invoked to load
                   ' the chosen month before deleting.
                   f.tanaView.Items.Cast(Of ListViewItem).First(Function(r) r.Text = "2026/08").Selected = True
                   Invoke(f, "tanaView_Click")
                   f.btnDel.PerformClick()
               End Sub, "Yes")
        Assert.Contains("2026/08月棚卸データ分を削除します", Ui.Last(1)(0))
        Assert.Null(Fz60("60001", "2026/08"))
        ' The history list is refreshed after the delete, not just the table.
        Ui.Run(Sub() Assert.DoesNotContain(f.tanaView.Items.Cast(Of ListViewItem), Function(r) r.Text = "2026/08"))
    End Sub

    <Fact>
    Public Sub ZaikoReportListsTheMonthPrintsAndExports()
        Seed()
        Dim f As Shelf.frmZaiko = Nothing
        Ui.Run(Sub()
                   Menu("在庫管理(&Z)", "在庫月報(&G)")
                   f = MyProject.Forms.frmZaiko
                   f.cmbNen.Text = "2026"
                   f.cmbMonth.Text = "06"
                   Tool(f, "検索(&S)").PerformClick()
                   ' Carry 0 and 0, 10 in, 4 out, 6 in stock, valued at 100.00. The amount is 6 ×
                   ' 100 = 600.
                   Assert.Equal("60001|在庫テスト１|0|0|10|4|6|100.00|600", Row(f.zaikoView, "60001"))
                   Tool(f, "プレビュー(&V)").PerformClick()
               End Sub, "Yes")
        ' [0] is the first record in the report dump, with each field written as name=value and
        ' separated by tabs.
        Assert.Contains("[0]" & vbTab & "コード=60001" & vbTab & "商品名=在庫テスト１" & vbTab & "繰越数=0" & vbTab & "繰越金額=0" & vbTab & "入庫数=10" & vbTab & "出庫数=4" & vbTab & "在庫数=6" & vbTab & "評価単価=100.00" & vbTab & "在庫金額=600", ReadOut("ZAIKO.txt"))
        ClearExcel("Sheet1")
        Ui.Run(Sub() Tool(f, "エクセル(&X)").PerformClick(), "Yes", "OK")
        Assert.Contains(vbLf & String.Join(vbTab, "60001", "在庫テスト１", "0", "0", "10", "4", "6", "100.00", "600"), Excel("Sheet1"))
        Ui.Run(Sub() Tool(f, "閉じる(&E)").PerformClick())
    End Sub

    ' frmZaikoMei from the menu for 2026/06, searched, with the product's movements shown.
    Private Shared Function ZaikoMei(code As String) As Shelf.frmZaikoMei
        Dim f As Shelf.frmZaikoMei = Nothing
        Ui.Run(Sub()
                   Menu("在庫管理(&Z)", "入出庫台帳(&M)")
                   f = MyProject.Forms.frmZaikoMei
                   f.cmbNen.Text = "2026"
                   f.cmbMonth.Text = "06"
                   Tool(f, "検索(&S)").PerformClick()
                   ' First throws if the search did not list the product. zaiView_Click is then
                   ' invoked because selecting in code raises no Click.
                   f.zaiView.Items.Cast(Of ListViewItem).First(Function(r) r.Text = code).Selected = True
                   Invoke(f, "zaiView_Click")
               End Sub)
        Return f
    End Function

    <Fact>
    Public Sub ZaikoMeiShowsMovementsWithCarryLinesPrintsAndExportsASheetPerProduct()
        Seed()
        Dim f = ZaikoMei("60001")
        Ui.Run(Sub()
                   Dim lines = f.meiView.Items.Cast(Of ListViewItem).Select(Function(r) String.Join("|", r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList
                   ' Carry-in, purchase, issue and carry-out. The 合計 line and the October issue do
                   ' not appear for June.
                   Assert.Equal(4, lines.Count)
                   Assert.StartsWith("|||【前月繰越】|||0|", lines(0))
                   Assert.StartsWith("2026/06/05|600001|仕入||10||10|", lines(1))
                   Assert.StartsWith("2026/06/10|600003|出庫|||4|6|", lines(2))
                   Assert.StartsWith("|||【次月繰越】;(評価単価:100.00)|||6|", lines(3))
                   Tool(f, "プレビュー(&V)").PerformClick()
               End Sub, "Yes", "OK")
        Dim report = ReadOut("ZAIKOMEI.txt")
        Assert.Contains("[2]" & vbTab & "伝票日付=2026/06/10" & vbTab & "伝票番号=600003" & vbTab & "取引=出庫" & vbTab & "出庫数量=4" & vbTab & "差引数量=6", report)
        ' The report covers every product in the range. The code is padded inside the parentheses
        ' before the name.
        Assert.Contains("商品名=(60002        ) 在庫テスト２", report)
        ' Export writes one sheet per product named after its product name, so both names are
        ' cleared.
        ClearExcel("在庫テスト１", "在庫テスト２")
        Ui.Run(Sub() Tool(f, "エクセル(&X)").PerformClick(), "Yes", "OK")
        Assert.Contains(vbLf & String.Join(vbTab, "2026/06/10", "600003", "出庫", "", "", "4", "6"), Excel("在庫テスト１"))
        ' 60002's carry-out quantity is 5 − 2 + 5 = 8.
        Assert.Contains("【次月繰越】(評価単価:200.00)" & vbTab & vbTab & vbTab & "8", Excel("在庫テスト２"))
        Ui.Run(Sub() Tool(f, "閉じる(&E)").PerformClick())
    End Sub

    <Fact>
    Public Sub MovingAverageLedgerCostsIssuesAtTheRunningAverage()
        Seed()
        ' Switches the ledger to the "2" costing mode for this test only. Finally puts back "1".
        Ui.Run(Sub() Shelf.COMMONMDL.FC00310Z = "2")
        Try
            ' 5 in at 200, 2 out at 200, 5 in at 260: 8 left at (1000 - 400 + 1300) / 8 = 237.50.
            Dim f = ZaikoMei("60002")
            Ui.Run(Sub()
                       ' The amount is 8 × 237.50 = 1,900.
                       Assert.EndsWith("|8|237.50|1,900", Row(f.zaiView, "60002"))
                       Tool(f, "プレビュー(&V)").PerformClick()
                   End Sub, "Yes")
            ' This costing mode writes its own report file, ZAIKOMEI_IDO.txt.
            Dim report = ReadOut("ZAIKOMEI_IDO.txt")
            Assert.Contains("取引=出庫" & vbTab & "出庫数量=2" & vbTab & "出庫単価=200.00" & vbTab & "出庫金額=400", report)
            Assert.Contains("取引先名=【次月繰越】(評価単価:    237.50)" & vbTab & "差引数量=8" & vbTab & "備考=(在庫金額1,900)", report)
            ClearExcel("在庫テスト２")
            Ui.Run(Sub() Tool(f, "エクセル(&X)").PerformClick(), "Yes", "OK")
            Dim sheet = Excel("在庫テスト２")
            ' The issue of 2 at 200.00 costs 400 and leaves a balance of 5 − 2 = 3.
            Assert.Contains(vbTab & "2" & vbTab & "200.00" & vbTab & "400" & vbTab & "3" & vbTab, sheet)
            Assert.Contains("【次月繰越】(評価単価:237.50)", sheet)
            Ui.Run(Sub() Tool(f, "閉じる(&E)").PerformClick())
        Finally
            Ui.Run(Sub() Shelf.COMMONMDL.FC00310Z = "1")
        End Try
    End Sub

    <Fact>
    Public Sub ZaikoMeiSheetIsNamedByCodeWhenALaterProductNameCannotNameASheet()
        Seed()
        ' Excel does not allow '/' in sheet names, so this product's sheet must fall back to its
        ' code. Its only movement is in July, the month searched below.
        Ui.Run(Sub() Shelf.FETCHCLS.exeSQL(Fs30("60003", "在庫/テスト３", "6A", 100) & Fz50("3", "1", "2026/07/05", 600007, 1, "6001", "60003", 2, 100, 200)))
        Try
            ClearExcel("60003")
            Ui.Run(Sub()
                       Menu("在庫管理(&Z)", "入出庫台帳(&M)")
                       Dim f = MyProject.Forms.frmZaikoMei
                       f.cmbNen.Text = "2026"
                       f.cmbMonth.Text = "07"
                       Tool(f, "検索(&S)").PerformClick()
                       Tool(f, "エクセル(&X)").PerformClick()
                       Tool(f, "閉じる(&E)").PerformClick()
                   End Sub, "Yes", "OK")
            Assert.Contains(vbLf & String.Join(vbTab, "2026/07/05", "600007", "仕入", "", "2"), Excel("60003"))
        Finally
            ' Removes the extra product and its slip so later tests over the full range see only
            ' the seeded data.
            Ui.Run(Sub() Shelf.FETCHCLS.exeSQL("delete from FS30 where FS30010 = '60003';delete from FZ50 where FZ50050 = 600007"))
        End Try
    End Sub

    <Fact>
    Public Sub ReversedRangesAndANonNumericCountAreReported()
        Seed()
        Ui.Run(Sub()
                   Menu("在庫管理(&Z)", "在庫月報(&G)")
                   Dim z = MyProject.Forms.frmZaiko
                   z.chkAll.Checked = False
                   ' FindString is a prefix match. Start 60002 and end 60001 make the range
                   ' reversed.
                   z.cmbStart.SelectedIndex = z.cmbStart.FindString("60002")
                   z.cmbEnd.SelectedIndex = z.cmbEnd.FindString("60001")
                   Tool(z, "検索(&S)").PerformClick()
                   z.Close()
               End Sub, "OK")
        ' "OK" dismissed the range error, whose text is checked here. The form is closed so the
        ' next menu call opens it anew.
        Assert.Equal("在庫管理表: 範囲指定に誤りがあります", Ui.Last(1)(0))
        Ui.Run(Sub()
                   Menu("在庫管理(&Z)", "入出庫台帳(&M)")
                   Dim m = MyProject.Forms.frmZaikoMei
                   m.chkAll.Checked = False
                   m.cmbStart.SelectedIndex = m.cmbStart.FindString("60002")
                   m.cmbEnd.SelectedIndex = m.cmbEnd.FindString("60001")
                   Tool(m, "検索(&S)").PerformClick()
                   m.Close()
               End Sub, "OK")
        Assert.Equal("入出庫台帳: 範囲指定に誤りがあります", Ui.Last(1)(0))
        Dim f = Tana(1)
        Ui.Run(Sub()
                   f.txtSu1.Text = "x"
                   ' TextBox_KeyDown is driven directly with Enter on the count box. A non-numeric
                   ' entry is reset to "0" and reported with the message checked below.
                   f.GetType.GetMethod("TextBox_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.txtSu1, New KeyEventArgs(Keys.Enter)})
                   Assert.Equal("0", f.txtSu1.Text)
               End Sub, "OK")
        Assert.Equal("棚卸入力: 数値を入力して下さい", Ui.Last(1)(0))
    End Sub
End Class
