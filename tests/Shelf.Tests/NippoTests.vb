Imports System.IO
Imports Shelf
Imports Shelf.My

''' <summary>
''' Daily reports (仕入日報, frmNpShiire) and shipping instructions (出荷指示書, frmPick), opened from the
''' 日報 menu, over slips of 2026/03 written as the slip entry writes them (lines, tax row, total row 99).
''' </summary>
Public Class NippoTests
    ''' <summary>
    ''' Shared by every test in the class, so the rows are inserted once per test run, however many
    ''' tests call Seed.
    ''' </summary>
    Private Shared seeded As Boolean

    ' Suppliers 3001/3002 and destinations 3001..3003 (FT10), products 30001/30002 (FS30), slips in FZ50.
    Private Shared Sub Seed()
        ' Called before the seeded check, so it runs on every Seed call; only the inserts are
        ' guarded by the flag.
        Program.FirstStart()
        If seeded Then Return
        seeded = True
        ' All inserts go into one string of semicolon-ended statements. Worked figures: slip
        ' 3900001 (supplier 3001, 03/06) has lines of 1000 and 500, tax 150 and total row 99 of
        ' 1650. Slip 3900002 (supplier 3002, 03/02, tr 2) is a 200 return. Slip 3900003 comes from
        ' supplier 3999, which has no FT10 row. Kind 4 slip 3900011 holds 3000 cash (tr 1) and a
        ' 2000 note (tr 5, with a due date). Kind 5 slips 3900021 and 3900022 are issues carrying
        ' shelf codes.
        Dim sql = Ft("1", "3001", "テスト仕入A") & Ft("1", "3002", "テスト仕入B") &
                  Ft("2", "3001", "テスト出庫先A") & Ft("2", "3002", "テスト出庫先B") & Ft("2", "3003", "テスト出庫先C") &
                  Fs("30001", "テスト商品A") & Fs("30002", "テスト商品B") &
                  Fz("3", "1", "2026/03/06", 3900001, 1, "3001", "30001", "テスト商品A", 10, 100, 1000) &
                  Fz("3", "1", "2026/03/06", 3900001, 2, "3001", "30002", "テスト商品B", 5, 100, 500) &
                  Fz("3", "1", "2026/03/06", 3900001, 3, "3001", "zeicode", "消費税", 0, 0, 150) &
                  Fz("3", "1", "2026/03/06", 3900001, 99, "3001", " ", "合計", 0, 0, 1650) &
                  Fz("3", "2", "2026/03/02", 3900002, 1, "3002", "30001", "テスト商品A", 2, 100, 200) &
                  Fz("3", "2", "2026/03/02", 3900002, 99, "3002", " ", "合計", 0, 0, 200) &
                  Fz("3", "1", "2026/03/06", 3900003, 1, "3999", "30002", "テスト商品B", 1, 300, 300) &
                  Fz("3", "1", "2026/03/06", 3900003, 99, "3999", " ", "合計", 0, 0, 300) &
                  Fz("4", "1", "2026/03/06", 3900011, 1, "3002", " ", " ", 0, 0, 3000, "テスト現金") &
                  Fz("4", "5", "2026/03/06", 3900011, 2, "3002", "TG-301", "テスト銀行", 0, 0, 2000, "テスト手形", "2026/06/30") &
                  Fz("4", "1", "2026/03/06", 3900011, 99, "3002", " ", " ", 0, 0, 5000) &
                  Fz("5", "2", "2026/03/06", 3900021, 1, "3002", "30001", "テスト商品A", 3, 0, 0, "テスト備考", , "A-1") &
                  Fz("5", "2", "2026/03/06", 3900021, 2, "3002", "30002", "テスト商品B", 4, 0, 0, , , "B-2") &
                  Fz("5", "2", "2026/03/06", 3900021, 99, "3002", " ", " ", 0, 0, 0) &
                  Fz("5", "2", "2026/03/06", 3900022, 1, "3001", "30002", "テスト商品B", 6, 0, 0, , , "B-2") &
                  Fz("5", "2", "2026/03/06", 3900022, 99, "3001", " ", " ", 0, 0, 0)
        ' The whole batch must report success, or seeding fails the calling test.
        Ui.Run(Sub() Assert.True(FETCHCLS.exeSQL(sql)))
    End Sub

    Private Shared Function Ft(kind As String, code As String, name As String) As String
        ' Writes one FT10 row: kind, code and name, then nine single-space text columns and fixed
        ' trailing values. Arguments are pasted in unescaped, so they must not contain a single
        ' quote.
        Return "insert into FT10 values('" & kind & "','" & code & "','" & name & "'," &
               String.Join(",", Enumerable.Repeat("' '", 9)) & ",'1',' ',' ',0);"
    End Function

    Private Shared Function Fs(code As String, name As String) As String
        ' Every product gets group '001', spec '規格' and unit '個', which is why those texts show up
        ' in the issue and shipping lists.
        Return "insert into FS30 values('" & code & "','001','" & name & "','規格',' ','個',0,0,0,' ',' ',' ',' ');"
    End Function

    Private Shared Function Fz(kind As String, tr As String, d As String, no As Long, line As Integer, partner As String,
                               code As String, name As String, qty As Long, price As Single, amount As Long,
                               Optional biko As String = " ", Optional due As String = " ", Optional tana As String = " ") As String
        ' The date d fills both date columns. Omitted remark, due date and shelf default to a
        ' single space, which then appears as " " in list rows. Price is concatenated straight
        ' from the Single, so 100 becomes "100".
        Return "insert into FZ50 values('" & kind & "','" & tr & "','" & d & "','" & d & "'," & no & "," & line & ",'" &
               partner & "','000','000','000','" & tana & "','" & code & "','001','" & name & "','規格','個','1'," &
               qty & "," & price & "," & amount & ",0,0,'" & biko & "','" & due & "','末','0','2026/03/01');"
    End Function

    ' Presses a toolstrip button, or an item of the print drop-down while that is enabled.
    Private Shared Sub Tool(f As Form, text As String)
        ' Searches all nested controls and takes the first control named "ToolStrip". It throws if
        ' there is none.
        Dim ts = DirectCast(f.Controls.Find("ToolStrip", True)(0), ToolStrip)
        For Each it As ToolStripItem In ts.Items
            ' Texts are matched exactly, including the mnemonic "&". Only the first match is
            ' clicked.
            If it.Text = text Then it.PerformClick() : Return
            Dim dd = TryCast(it, ToolStripDropDownItem)
            ' A disabled drop-down is skipped, so its items count as absent. Only one level of
            ' sub-items is searched.
            If dd IsNot Nothing AndAlso dd.Enabled Then
                For Each s As ToolStripItem In dd.DropDownItems
                    If s.Text = text Then s.PerformClick() : Return
                Next
            End If
        Next
    End Sub

    ' Sets a year/month/day combo trio the way the program sets a date (frmCalend).
    Private Shared Sub SetDate(nen As ComboBox, mon As ComboBox, day As ComboBox, d As String)
        COMMONMDL.setNen(nen, d, True, False)
        COMMONMDL.setMdate(mon, d, False)
        COMMONMDL.setDay(day, d)
    End Sub

    Private Shared Function Sheet() As String()
        ' Read after each Excel export. Assertions index its lines from 0, and cells within a line
        ' are separated by tabs.
        Return File.ReadAllLines(Path.Combine(Ui.AppPath, "excel", "Sheet1.txt"))
    End Function

    Private Shared Function Rows(lv As ListView) As String()
        ' Each item becomes its sub-item texts joined by "|". An empty sub-item leaves adjacent
        ' pipes, as in "|||3900001".
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(x) x.Text))).ToArray
    End Function

    ' Double-clicks row i of a monitor list: the slip opens in 伝票入力. Returns its number, partner
    ' and tab, and closes it again.
    Private Shared Function OpenSlip(lv As ListView, i As Integer) As String
        Dim result As String = Nothing
        ' The count is taken now so the check after the double-click can prove the open raised no
        ' message.
        Dim messages = Ui.Messages.Count
        Ui.Run(Sub()
                   ' Disposing a leftover 伝票入力 means the My.Forms default instance read below is
                   ' the one the double-click opens, because My.Forms creates a new instance once
                   ' the old one is disposed.
                   If MyProject.Forms.frmInpDen.Visible Then MyProject.Forms.frmInpDen.Dispose()
                   ' Clearing the selection first leaves exactly row i selected when the handler
                   ' runs.
                   lv.SelectedIndices.Clear()
                   lv.Items(i).Selected = True
                   ' OnDoubleClick is protected, so it is invoked through reflection to raise
                   ' DoubleClick without mouse input.
                   GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lv, {EventArgs.Empty})
                   Dim d = MyProject.Forms.frmInpDen
                   Assert.True(d.Visible)
                   ' Gives, for example, "0003900001 3001 0": the slip number as the form shows it
                   ' (ten digits), the partner, and the selected tab. The tests expect tab 0 for
                   ' kind 3, 1 for kind 4 and 2 for kind 5.
                   result = d.txtDenNo.Text & " " & d.txtTrCode.Text & " " & d.DenTab.SelectedIndex
                   d.Dispose()
               End Sub)
        Assert.Equal(messages, Ui.Messages.Count)
        Return result
    End Function

    ' Prints the current list and waits for the PDF the printer writes for it, holding mark. Many
    ' glyphs of these prints come out as Type 3 fonts without text, so only a figure is looked for.
    Private Shared Sub Print(f As Form, Optional mark As String = "")
        ' Set one second back, so a PDF stamped just before the click still counts.
        Dim since = DateTime.UtcNow.AddSeconds(-1)
        Ui.Run(Sub() Tool(f, "印刷(&I)"), "Yes")
        Dim dir = New DirectoryInfo(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF"))
        ' 60 polls of 500 ms give the printer about 30 seconds.
        For i = 1 To 60
            ' The printer makes the folder with its first PDF, and Exists keeps its first reading.
            dir.Refresh()
            If dir.Exists Then
                ' Only PDFs written since the click are read, so files from earlier prints are
                ' ignored.
                For Each pdf In dir.GetFiles("*.pdf").Where(Function(x) x.LastWriteTimeUtc >= since)
                    ' "-layout" keeps column order and "-" sends the text to standard output,
                    ' which is read below.
                    Dim p = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("pdftotext", "-layout """ & pdf.FullName & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
                    Dim text = p.StandardOutput.ReadToEnd
                    p.WaitForExit()
                    ' With the default empty mark, Contains is always true, so any new PDF
                    ' satisfies the wait.
                    If text.Contains(mark) Then Return
                Next
            End If
            Threading.Thread.Sleep(500)
        Next
        Assert.True(False, "no PDF printed with " & mark)
    End Sub

    ' Opens the preview, checks it shows the document, and closes it.
    Private Shared Sub Preview(f As Form, doc As String)
        Ui.Run(Sub() Tool(f, "プレビュー(&V)"), "Yes")
        Ui.Run(Sub()
                   ' The preview opens as an MDI child. Single needs exactly one to be open, which
                   ' is why it is closed straight after the check.
                   Dim pv = MyProject.Forms.ShelfNeo.MdiChildren.OfType(Of PrintPreviewDialog).Single
                   Assert.True(pv.Visible)
                   Assert.Equal(doc, pv.Document.DocumentName)
                   pv.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Tabs as used by the tests: 0 slip totals, 1 purchase monitor, 2 payments, 3 issues, 4
    ''' per-supplier report, 5 per-product report. The range goes into two year/month/day trios
    ''' before the tab is chosen.
    ''' </summary>
    Private Shared Function OpenNippo(tabIndex As Integer, from As String, [to] As String) As frmNpShiire
        Seed()
        Dim f As frmNpShiire = Nothing
        Ui.Run(Sub()
                   Menu("日報(&N)", "仕入日報(&P)")
                   f = MyProject.Forms.frmNpShiire
                   SetDate(f.cmbNen, f.cmbMonth, f.cmbDay, from)
                   SetDate(f.cmbToNen, f.cmbToMonth, f.cmbtoDay, [to])
                   f.NpPage.SelectedIndex = tabIndex
               End Sub)
        Return f
    End Function

    Private Shared Sub Close(f As Form)
        Ui.Run(Sub() Tool(f, "閉じる(&E)"))
        ' The close button must dispose the form, not just hide it.
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub SlipTotalsShowDayAndMonthAndExportAndPrint()
        ' Worked day figures for 03/06: purchases 1,800 = 1000 + 500 + 300 from slips 3900001 and
        ' 3900003, returns 0 (the return is dated 03/02), tax 150, total 1,950, and 2 slips.
        Dim f = OpenNippo(0, "2026/03/06", "2026/03/06")
        Ui.Run(Sub() Tool(f, "検索(&S)"))
        Assert.Equal({"1,800", "0", "0", "150", "1,950", "2"}, {f.txtNps1, f.txtNps2, f.txtNps3, f.txtNps7, f.txtNps8, f.txtNps9}.Select(Function(t) t.Text))
        ' The month's slip count (txtMps9) covers the whole month, where other areas have slips too.
        Assert.Equal({"1,800", "200", "0", "150", "1,750"}, {f.txtMps1, f.txtMps2, f.txtMps3, f.txtMps7, f.txtMps8}.Select(Function(t) t.Text))
        ' Payments: 3,000 cash plus a 2,000 note gives 5,000 on one slip.
        Assert.Equal({"3,000", "2,000", "5,000", "1"}, {f.txtNph1, f.txtNph5, f.txtNph9, f.txtNph10}.Select(Function(t) t.Text))
        Ui.Run(Sub() Tool(f, "エクセル(&X)"), "Yes", "OK")
        Assert.Equal("伝票合計: データ出力が完了しました。", Ui.Last(1)(0))
        Dim xl = Sheet()
        ' The export's first line carries the date and the sheet title. Row 11 pairs the day total
        ' 1,950 with the month's net 1,750, which is 1,950 − 200.
        Assert.Equal("2026/03/06" & vbTab & vbTab & "伝票合計", xl(0))
        Assert.Equal("返品" & vbTab & "0" & vbTab & "200" & vbTab & "小切手" & vbTab & "0" & vbTab & "0", xl(4))
        Assert.Equal("【合計】" & vbTab & "1,950" & vbTab & "1,750" & vbTab & vbTab & "5,000" & vbTab & "5,000", xl(11))
        Assert.StartsWith("(伝票枚数)" & vbTab & "2" & vbTab, xl(12))
        ' 1,950 appears only in this report, so it identifies the right PDF.
        Print(f, "1,950")
        Preview(f, "伝票合計")
        Close(f)
    End Sub

    <Fact>
    Public Sub PurchaseMonitorListsSlipsWithTotalsExportsPrintsAndOpensTheSlip()
        ' Rows come in date order. The tr 2 return shows as a negative quantity and amount (-2,
        ' -200). Follow-on lines of slip 3900001 leave date and supplier blank. Only that
        ' multi-line slip gets a subtotal row (tax 150, total 1,650). The grand total is 1,750 =
        ' 1,650 + 300 − 200.
        Dim f = OpenNippo(1, "2026/03/01", "2026/03/09")
        Ui.Run(Sub() Tool(f, "検索(&S)"))
        ' A supplier missing from FT10 (3999) leaves its columns blank instead of shifting the row.
        Assert.Equal({"2026/03/02|テスト仕入B|伝|3900002|返品|テスト商品A|-2|個|100.00|-200|外|末",
                      "2026/03/06|テスト仕入A|伝|3900001|仕入|テスト商品A|10|個|100.00|1,000|外|末",
                      "|||3900001|仕入|テスト商品B|5|個|100.00|500|外|末",
                      "|||||(伝票No.3900001計||税|150|1,650)",
                      "2026/03/06|||3900003|仕入|テスト商品B|1|個|300.00|300|外|末",
                      "|||||(◆◇ 合計 ◇◆||税|150|1,750)"}, Rows(f.shiView))
        Ui.Run(Sub() Tool(f, "エクセル(&X)"), "Yes", "OK")
        Dim xl = Sheet()
        ' The export carries what the list leaves out (supplier and product codes, line number 1)
        ' and spells 伝票 and 外税 in full.
        Assert.Equal("2026/03/02" & vbTab & "3002" & vbTab & "テスト仕入B" & vbTab & "伝票" & vbTab & "3900002" & vbTab & "1" & vbTab & "返品" & vbTab & "30001" & vbTab & "テスト商品A" & vbTab & "-2" & vbTab & "個" & vbTab & "100.00" & vbTab & "-200" & vbTab & "外税" & vbTab & "末", xl(3))
        Assert.Equal(vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "(◆◇　合計　◇◆" & vbTab & vbTab & "税" & vbTab & "150" & vbTab & "1,750" & vbTab & ")", xl(8))
        ' The double-click still finds each row's slip after the export.
        Assert.Equal("0003900001 3001 0", OpenSlip(f.shiView, 2))
        Print(f)
        Close(f)
    End Sub

    <Fact>
    Public Sub PaymentMonitorListsPaymentsExportsPrintsAndOpensTheSlip()
        Dim f = OpenNippo(2, "2026/03/06", "2026/03/06")
        Ui.Run(Sub() Tool(f, "検索(&S)"))
        ' tr 1 shows as 現金 and tr 5 as 手形, each followed by an ideographic space. Only the note
        ' carries a due date, code and bank name.
        Assert.Equal({"2026/03/06|テスト仕入B|3900011|現金　|テスト現金|3,000| | | ",
                      "||3900011|手形　|テスト手形|2,000|2026/06/30|TG-301|テスト銀行",
                      "|◆◇ 合計 ◇◆||||5,000"}, Rows(f.harView))
        Ui.Run(Sub() Tool(f, "エクセル(&X)"), "Yes", "OK")
        Dim xl = Sheet()
        Assert.Equal("2026/03/06" & vbTab & "3002" & vbTab & "テスト仕入B" & vbTab & "3900011" & vbTab & "1" & vbTab & "現金　" & vbTab & "テスト現金" & vbTab & "3,000", xl(3))
        Assert.Equal(vbTab & vbTab & vbTab & vbTab & "2" & vbTab & "手形　" & vbTab & "テスト手形" & vbTab & "2,000" & vbTab & "2026/06/30" & vbTab & "TG-301" & vbTab & "テスト銀行", xl(4))
        ' The slip subtotal goes in the export, written "伝票No" without the period the purchase
        ' monitor uses.
        Assert.Equal(vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "(伝票No3900011計" & vbTab & "5,000" & vbTab & ")", xl(5))
        Assert.Equal("0003900011 3002 1", OpenSlip(f.harView, 1))
        Print(f)
        Close(f)
    End Sub

    <Fact>
    Public Sub AMonitorRowOpensItsOwnSlipAfterSearchesOnTheOtherMonitors()
        ' Searching tabs 1, 2 and 3 in turn fills three lists. Each list's rows must then still
        ' open their own slips, even after a fresh search on tab 1.
        Dim f = OpenNippo(1, "2026/03/01", "2026/03/09")
        Ui.Run(Sub()
                   For Each t In {1, 2, 3}
                       f.NpPage.SelectedIndex = t
                       Tool(f, "検索(&S)")
                   Next
               End Sub)
        Assert.Equal("0003900001 3001 0", OpenSlip(f.shiView, 2))
        Assert.Equal("0003900011 3002 1", OpenSlip(f.harView, 1))
        Ui.Run(Sub()
                   f.NpPage.SelectedIndex = 1
                   Tool(f, "検索(&S)")
               End Sub)
        Assert.Equal("0003900022 3001 2", OpenSlip(f.syuView, 2))
        Close(f)
    End Sub

    <Fact>
    Public Sub IssueMonitorListsIssuesExportsPrintsAndOpensTheSlip()
        Dim f = OpenNippo(3, "2026/03/06", "2026/03/06")
        Ui.Run(Sub() Tool(f, "検索(&S)"))
        ' Destination names come from FT10 kind 2, matched by slip partner: 3002 gives B and 3001
        ' gives A. The second line of 3900021 leaves its destination blank.
        Assert.Equal({"2026/03/06|3900021|テスト商品A|規格|3|個|テスト出庫先B|テスト備考",
                      "|3900021|テスト商品B|規格|4|個|| ",
                      "2026/03/06|3900022|テスト商品B|規格|6|個|テスト出庫先A| "}, Rows(f.syuView))
        Ui.Run(Sub() Tool(f, "エクセル(&X)"), "Yes", "OK")
        ' The shelf code B-2 and line number 2 appear in the export but not in the list.
        Assert.Equal(vbTab & vbTab & "2" & vbTab & "30002" & vbTab & "テスト商品B" & vbTab & "規格" & vbTab & "4" & vbTab & "個" & vbTab & "B-2" & vbTab & vbTab & " ", Sheet()(4))
        Assert.Equal("0003900022 3001 2", OpenSlip(f.syuView, 2))
        Print(f)
        Close(f)
    End Sub

    <Fact>
    Public Sub SupplierDailyReportNetsReturnsPerSupplierExportsAndPrints()
        Dim f = OpenNippo(4, "2026/03/06", "2026/03/06")
        Ui.Run(Sub() Tool(f, "検索(&S)"))
        ' 3001 bought 1,500, tax excluded. 3002 bought 0 that day, but its second figure nets the
        ' 03/02 return to -200. Supplier 3999's 300 shows in no row and no total.
        Assert.Equal({"3001|テスト仕入A|1,500|1,500", "3002|テスト仕入B|0|-200", "|◆◇　合計　◇◆|1,500|1,300"}, Rows(f.NpShiView))
        Ui.Run(Sub() Tool(f, "エクセル(&X)"), "Yes", "OK")
        Dim xl = Sheet()
        ' Skip(3) passes the header lines. The export puts an empty line after each row.
        Assert.Equal({"3001" & vbTab & "テスト仕入A" & vbTab & "1,500" & vbTab & "1,500", "", "3002" & vbTab & "テスト仕入B" & vbTab & "0" & vbTab & "-200", "", vbTab & "◆◇　合計　◇◆" & vbTab & "1,500" & vbTab & "1,300"}, xl.Skip(3))
        ' The supplier report is printed, not the product one (which has no 1,500).
        Print(f, "1,500")
        Close(f)
    End Sub

    <Fact>
    Public Sub ProductDailyReportNetsReturnsPerProductExportsAndPrints()
        Dim f = OpenNippo(5, "2026/03/06", "2026/03/06")
        Ui.Run(Sub() Tool(f, "検索(&S)"))
        ' Per product: 30001 has 1,000, netting to 800 after the 200 return. 30002 has 800 = 500 +
        ' 300, which includes slip 3900003 even though its supplier is unknown.
        Assert.Equal({"30001|テスト商品A|1,000|800", "30002|テスト商品B|800|800", "|◆◇　合計　◇◆|1,800|1,600"}, Rows(f.NpSyShiView))
        Ui.Run(Sub() Tool(f, "エクセル(&X)"), "Yes", "OK")
        Assert.Equal(vbTab & "◆◇　合計　◇◆" & vbTab & "1,800" & vbTab & "1,600", Sheet()(7))
        ' Product codes print only in this report, so "30001" picks out its PDF.
        Print(f, "30001")
        Close(f)
    End Sub

    <Fact>
    Public Sub ShippingInstructionsListAllOrARangeOfDestinationsExportAndPrint()
        Seed()
        Dim f As frmPick = Nothing
        Ui.Run(Sub()
                   Menu("日報(&N)", "出荷指示書(&S)")
                   f = MyProject.Forms.frmPick
                   SetDate(f.cmbNen, f.cmbMonth, f.cmbDay, "2026/03/06")
                   Tool(f, "検索(&S)")
               End Sub)
        ' With 全件 in force, every destination with issues that day is listed in destination-code
        ' order. Each row shows the shelf and remark columns.
        Assert.Equal({"3001|テスト出庫先A|30002|テスト商品B|6|個|B-2| ",
                      "3002|テスト出庫先B|30001|テスト商品A|3|個|A-1|テスト備考",
                      "||30002|テスト商品B|4|個|B-2"}, Rows(f.pickView))
        Ui.Run(Sub() Tool(f, "エクセル(&X)"), "Yes", "OK")
        Assert.Equal("出荷指示書;≪全件印刷≫: 出荷指示書Excel出力を開始します", Ui.Last(2)(0))
        Assert.Equal({"3001" & vbTab & "テスト出庫先A" & vbTab & "30002" & vbTab & "テスト商品B" & vbTab & "6" & vbTab & "個" & vbTab & "B-2" & vbTab & " ", "",
                      "3002" & vbTab & "テスト出庫先B" & vbTab & "30001" & vbTab & "テスト商品A" & vbTab & "3" & vbTab & "個" & vbTab & "A-1" & vbTab & "テスト備考",
                      vbTab & vbTab & "30002" & vbTab & "テスト商品B" & vbTab & "4" & vbTab & "個" & vbTab & "B-2"}, Sheet().Skip(3))
        Print(f, "30001")
        Preview(f, "出荷指示書")
        ' A range of destination codes: 3002 to 3002.
        Ui.Run(Sub()
                   ' CheckBox.OnClick toggles Checked, which turns off 全件 so the code range
                   ' applies. FindString matches by prefix, and the trailing space keeps "3002"
                   ' from matching a longer code.
                   GetType(CheckBox).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.chkAll, {EventArgs.Empty})
                   f.cmbStart.SelectedIndex = f.cmbStart.FindString("3002 ")
                   f.cmbEnd.SelectedIndex = f.cmbEnd.FindString("3002 ")
                   Tool(f, "検索(&S)")
               End Sub)
        Assert.Equal({"3002|テスト出庫先B|30001|テスト商品A|3|個|A-1|テスト備考", "||30002|テスト商品B|4|個|B-2"}, Rows(f.pickView))
        ' A day without shipments empties the list and turns print and Excel off.
        Ui.Run(Sub()
                   ' No kind 5 slip is dated 03/07.
                   SetDate(f.cmbNen, f.cmbMonth, f.cmbDay, "2026/03/07")
                   Tool(f, "検索(&S)")
                   Assert.Empty(f.pickView.Items)
                   Assert.False(f.ToolStrip.Items.Cast(Of ToolStripItem).Any(Function(i) i.Enabled And (i.Text = "エクセル(&X)" Or i.Text = "印刷(&P)")))
               End Sub)
        Close(f)
    End Sub

    <Fact>
    Public Sub RangesEndingBeforeTheyStartAreRefused()
        ' Here the end date (03/05) comes before the start date (03/06).
        Dim f = OpenNippo(1, "2026/03/06", "2026/03/05")
        Ui.Run(Sub() Tool(f, "検索(&S)"), "OK")
        Assert.Equal("仕入日報: 日付範囲指定に誤りがあります", Ui.Last(1)(0))
        Assert.Empty(f.shiView.Items)
        Close(f)
        Dim p As frmPick = Nothing
        Ui.Run(Sub()
                   Menu("日報(&N)", "出荷指示書(&S)")
                   p = MyProject.Forms.frmPick
                   GetType(CheckBox).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(p.chkAll, {EventArgs.Empty})
                   p.cmbStart.SelectedIndex = p.cmbStart.FindString("3002 ")
                   ' Here the end code (3001) is lower than the start code (3002).
                   p.cmbEnd.SelectedIndex = p.cmbEnd.FindString("3001 ")
                   Tool(p, "検索(&S)")
               End Sub, "OK")
        Assert.Equal("出荷指示書: 範囲指定に誤りがあります", Ui.Last(1)(0))
        Close(p)
    End Sub
End Class
