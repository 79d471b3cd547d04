Imports System.IO
Imports System.Reflection
Imports Shelf.My

''' <summary>Payables (買掛管理表), purchase ledgers (仕入先元帳) and 商品管理, from the 仕入管理 menu.</summary>
Public Class KaikakeTests
    ''' <summary>
    ''' Set by the first Seed call and shared by every fact in the class, so the seed rows are
    ''' inserted once and then stay in the database for the later tests.
    ''' </summary>
    Private Shared seeded As Boolean

    ' Suppliers 5001 (伝票 tax) and 5002 (請求 tax), products 50001/50002 in category 501,
    ' slips in 2026/04 and 2026/05, one payment. Supplier 5000 has no slips.
    Private Shared Sub Seed()
        ' FirstStart runs before the guard on every call, so each test starts the program even
        ' when the rows are already in.
        Program.FirstStart()
        ' A second run would insert the same supplier, product and slip rows again, so later calls
        ' stop here.
        If seeded Then Return
        seeded = True
        ' One semicolon-joined batch. Supplier 5001 opens at 10,000, buys 1 × 1,000 + 100 tax
        ' (total row 99 = 1,100) in the month before the search month, then 2 × 1,000 + 200 tax
        ' (2,200) in the search month, and has one kind "4" row of 3,000 that the tests read as
        ' the payment. Supplier 5002 opens at 5,000 and buys 3 × 500 = 1,500 with no separate tax
        ' row.
        Dim sql = Ft10("5000", "仕入先5000", "1", 0) & Ft10("5001", "仕入先5001", "1", 10000) & Ft10("5002", "仕入先5002", "2", 5000) &
            "insert into FS40 values('501','分類501');insert into FS40 values('502','分類502');" &
            Fs30("50001", "商品50001") & Fs30("50002", "商品50002") &
            "insert into FT47 values('5001','50001','501',1000,' ');insert into FT47 values('5002','50002','501',500,' ');" &
            Fz50("3", "1", "2026/04/15", 5000001, 1, "5001", "50001", "商品50001", "1", 1, 1000, 1000) &
            Fz50("3", "1", "2026/04/15", 5000001, 2, "5001", "zeicode", "消費税", "1", 0, 0, 100) &
            Fz50("3", "1", "2026/04/15", 5000001, 99, "5001", "合計", " ", "1", 0, 0, 1100) &
            Fz50("3", "1", "2026/05/10", 5000002, 1, "5001", "50001", "商品50001", "1", 2, 1000, 2000) &
            Fz50("3", "1", "2026/05/10", 5000002, 2, "5001", "zeicode", "消費税", "1", 0, 0, 200) &
            Fz50("3", "1", "2026/05/10", 5000002, 99, "5001", "合計", " ", "1", 0, 0, 2200) &
            Fz50("3", "1", "2026/05/12", 5000003, 1, "5002", "50002", "商品50002", "1", 3, 500, 1500) &
            Fz50("3", "1", "2026/05/12", 5000003, 99, "5002", "合計", " ", "0", 0, 0, 1500) &
            Fz50("4", "1", "2026/05/20", 5000004, 1, "5001", " ", " ", "0", 0, 0, 3000) &
            Fz50("4", "1", "2026/05/20", 5000004, 99, "5001", "合計", " ", "0", 0, 0, 3000)
        ' The settings a later start loads (ShelfNeo.vb:62); the first start leaves them unread.
        Ui.Run(Sub() Assert.True(Shelf.FETCHCLS.exeSQL(sql) And Shelf.FETCHCLS.initDataSet()))
    End Sub

    ''' <summary>
    ''' Builds one FT10 insert of kind '1'. Only the code, name, tax type and opening balance vary;
    ''' every other column is a blank or a fixed literal.
    ''' </summary>
    Private Shared Function Ft10(code As String, name As String, zei As String, zan As Long) As String
        ' The balance is concatenated without quotes, so it is stored as a number, while the other
        ' values are quoted text.
        Return "insert into FT10 values('1','" & code & "','" & name & "',' ',' ',' ',' ',' ',' ',' ',' ','131','" & zei & "',' ','31'," & zan & ");"
    End Function

    ''' <summary>
    ''' Every product goes into category 501 with unit 個 and zero prices; only the code and name
    ''' change.
    ''' </summary>
    Private Shared Function Fs30(code As String, name As String) As String
        Return "insert into FS30 values('" & code & "','501','" & name & "',' ',' ','個',0,0,0,' ',' ',' ',' ');"
    End Function

    Private Shared Function Fz50(kind As String, tr As String, d As String, no As Long, line As Integer, code As String,
                                 syCode As String, name As String, zei As String, su As Long, tanka As Long, kin As Long) As String
        ' d fills both date columns, so each slip's two dates are always equal here.
        Return "insert into FZ50 values('" & kind & "','" & tr & "','" & d & "','" & d & "'," & no & "," & line & ",'" & code &
            "','000','000','000','000','" & syCode & "','501','" & name & "',' ','個','" & zei & "'," & su & "," & tanka & "," & kin &
            ",0,0,' ',' ','31','0','2026/05/31');"
    End Function

    ' 閉じる
    Private Shared Sub Close(toolStrip As Func(Of ToolStrip))
        ' The tool strip is passed as a function so that the form is read inside Ui.Run on the UI
        ' thread. Items(4) is the close button on all three screens.
        Ui.Run(Sub() toolStrip().Items(4).PerformClick())
    End Sub

    ''' <summary>
    ''' The year combo holds the text that cnvReki gives for the first day of the month, cut at the
    ''' first "/". An item that is not found gives IndexOf -1, which clears the selection.
    ''' </summary>
    Private Shared Sub SetYm(nen As ComboBox, month As ComboBox, ym As String)
        nen.SelectedIndex = nen.Items.IndexOf(Split(Shelf.COMMONMDL.cnvReki(ym & "/01"), "/")(0))
        month.SelectedIndex = month.Items.IndexOf(Split(ym, "/")(1))
    End Sub

    ' The supplier range 5001 … to (the code combos hold the code padded to 13 then the name).
    Private Shared Sub SetRange(all As CheckBox, s As ComboBox, e As ComboBox, fromCode As String, toCode As String)
        all.Checked = False
        ' FindString matches by prefix. Padding the code to 13 characters stops "5001" from also
        ' matching a longer code such as 50010. A code that is not found gives -1 and clears the
        ' combo.
        s.SelectedIndex = s.FindString(fromCode.PadRight(13))
        e.SelectedIndex = e.FindString(toCode.PadRight(13))
    End Sub

    ''' <summary>
    ''' Calls a private handler by name with a sender and EventArgs. A misspelled name makes
    ''' GetMethod return Nothing, so the call throws and the test fails.
    ''' </summary>
    Private Shared Sub Invoke(target As Object, name As String, ParamArray args() As Object)
        target.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Sub

    ' Default form instances belong to the UI thread: read them only inside Ui.Run.
    Private Shared Function f() As frmKaikake
        Return MyProject.Forms.frmKaikake
    End Function

    ''' <summary>
    ''' Same default-instance rule as f: call it only inside Ui.Run.
    ''' </summary>
    Private Shared Function m() As frmshMoto
        Return MyProject.Forms.frmshMoto
    End Function

    ''' <summary>
    ''' Same default-instance rule as f: call it only inside Ui.Run.
    ''' </summary>
    Private Shared Function sy() As frmshSyohin
        Return MyProject.Forms.frmshSyohin
    End Function

    ' 印刷 ▸ プレビュー: the pages the preview dialog (an MDI child) makes from the form's
    ' PrintDocument, drawn at once within the same UI call; then the dialog is closed.
    Private Shared Function PreviewPages() As Integer
        ' Captured by the lambda, because Ui.Run returns no value. The length is read after the UI
        ' call ends.
        Dim pages As Array = Nothing
        Ui.Run(Sub()
                   ' The second drop-down item of the print button opens the preview. The "Yes"
                   ' passed to Ui.Run answers the prompt it raises.
                   DirectCast(sy.ToolStrip.Items(1), ToolStripDropDownButton).DropDownItems(1).PerformClick()
                   Dim view = DirectCast(sy.GetType.GetField("prtView", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(sy), PrintPreviewDialog)
                   Assert.Same(MyProject.Forms.ShelfNeo, view.MdiParent)
                   ' Refresh makes the control lay out its pages now, so page_infos is filled
                   ' before it is read.
                   view.PrintPreviewControl.Refresh()
                   ' page_infos is a private field of the library's PrintPreviewControl that holds
                   ' one entry per laid-out page, so its length is the page count.
                   pages = DirectCast(GetType(PrintPreviewControl).GetField("page_infos", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(view.PrintPreviewControl), Array)
                   view.Close()
               End Sub, "Yes")
        Return pages.Length
    End Function

    Private Shared Function Rows(view As ListView) As List(Of String)
        ' One joined string per list item, in display order. An empty list gives an empty list.
        Return Enumerable.Range(0, view.Items.Count).Select(Function(i) Row(view, i)).ToList
    End Function

    Private Shared Function Row(view As ListView, i As Integer) As String
        ' The item text is the first sub-item, so a row starts with its first column. Empty
        ' columns show up as adjacent bars, as in "|||【前月繰越】".
        Return String.Join("|", view.Items(i).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
    End Function

    Private Shared Function Out(name As String) As String
        ' The print and Excel actions write their output as text files under Ui.AppPath. This
        ' reads one of them back whole.
        Return File.ReadAllText(Path.Combine(Ui.AppPath, name))
    End Function

    <Fact>
    Public Sub KaikakeSearchPrintAndExcel()
        Seed()
        Ui.Run(Sub()
                   Menu("仕入管理", "買掛管理表")
                   SetYm(f.cmbNen, f.cmbMonth, "2026/05")
                   SetRange(f.chkAll, f.cmbScode, f.cmbEcode, "5001", "5002")
                   ' Items(0) is the search button. Its results fill kaiView.
                   f.ToolStrip.Items(0).PerformClick()
                   ' Two supplier rows plus one total row.
                   Assert.Equal(3, f.kaiView.Items.Count)
                   ' 前月残 10,000 + April 1,100; paid 3,000; May 2,000 + tax 200.
                   Assert.Equal("5001|仕入先5001|11,100|3,000|8,100|2,000|200|10,300|翌月末|伝", Row(f.kaiView, 0))
                   ' 5002 has no payment, so 5,000 carries over unchanged and 1,500 is added for
                   ' the month.
                   Assert.StartsWith("5002|仕入先5002|5,000|0|5,000|1,500|", Row(f.kaiView, 1))
                   ' Total row: 11,100 + 5,000 = 16,100 brought forward, 3,000 paid, 8,100 + 5,000
                   ' = 13,100, and 2,000 + 1,500 = 3,500 bought.
                   Assert.StartsWith("|◆◇　合計　◇◆|16,100|3,000|13,100|3,500|", Row(f.kaiView, 2))
               End Sub)
        ' The second drop-down item of the print button writes the report. "Yes" confirms it.
        Ui.Run(Sub() DirectCast(f.ToolStrip.Items(1), ToolStripDropDownButton).DropDownItems(1).PerformClick(), "Yes")
        Dim rep = Out("KAIKAKE.txt")
        Assert.Contains("作成年=2026", rep)
        ' Each report row is its index in brackets followed by tab-separated name=value pairs,
        ' with amounts formatted with commas.
        Assert.Contains("[0]" & vbTab & "コード=5001" & vbTab & "仕入先名=仕入先5001" & vbTab & "前月繰越額=11,100", rep)
        Assert.Contains("[2]" & vbTab & "コード=" & vbTab & "仕入先名=◆◇　合計　◇◆", rep)
        ' The preview is a window of ShelfNeo with a caption and close box; closed, the report screen is back.
        Ui.Run(Sub()
                   Dim p = MyProject.Forms.ShelfNeo.MdiChildren.OfType(Of Shelf.frmKanriPrint).Single
                   Assert.True(p.Visible And p.ControlBox And p.FormBorderStyle = FormBorderStyle.FixedSingle)
                   p.Close()
                   Assert.True(p.IsDisposed)
                   Assert.Same(f, MyProject.Forms.ShelfNeo.ActiveMdiChild)
               End Sub)
        ' Items(2) is the Excel export. "Yes" confirms it and "OK" closes the completion message.
        Ui.Run(Sub() f.ToolStrip.Items(2).PerformClick(), "Yes", "OK")
        ' Ui.Last(1)(0) is the latest message box text.
        Assert.Contains("データ出力が完了しました。", Ui.Last(1)(0))
        Dim xl = Out("excel/Sheet1.txt")
        Assert.Contains("仕入先5001", xl)
        Assert.Contains("◆◇　合計　◇◆", xl)
        ' A reversed code range is refused.
        Ui.Run(Sub()
                   ' A start code after the end code must stop the search with a message instead
                   ' of producing rows.
                   SetRange(f.chkAll, f.cmbScode, f.cmbEcode, "5002", "5001")
                   f.ToolStrip.Items(0).PerformClick()
               End Sub, "OK")
        Assert.Contains("開始・終了コード選択に誤りがあります", Ui.Last(1)(0))
        Close(Function() f.ToolStrip)
    End Sub

    <Fact>
    Public Sub ShMotoLedgerForAMonthAndForAPeriod()
        Seed()
        Ui.Run(Sub()
                   Menu("仕入管理", "仕入先元帳")
                   SetYm(m.cmbNen, m.cmbMonth, "2026/05")
                   SetRange(m.chkAll, m.cmbScode, m.cmbEcode, "5001", "5001")
                   ' The range is 5001 alone, so only one header row comes back.
                   m.ToolStrip.Items(0).PerformClick()
                   Assert.Equal(1, m.shi_header.Items.Count)
                   Assert.StartsWith("5001|仕入先5001|11,100|3,000|8,100|2,000|200|10,300", Row(m.shi_header, 0))
                   m.shi_header.Items(0).Selected = True
                   ' Clicking the header fills shi_meisai with the selected supplier's lines.
                   Invoke(m, "shi_header_Click", m.shi_header, EventArgs.Empty)
                   Dim r = Rows(m.shi_meisai)
                   ' Four lines: brought forward, the month's slip, the payment, and the closing
                   ' tax row.
                   Assert.Equal(4, r.Count)
                   Assert.Equal("|||【前月繰越】|||||||11,100", r(0))
                   Assert.StartsWith("2026/05/10|5000002|", r(1))
                   ' Running balance 11,100 + 2,000 = 13,100. 外 marks the slip's tax as separate.
                   Assert.EndsWith("|2,000|外||13,100", r(1))
                   ' 13,100 − 3,000 paid = 10,100.
                   Assert.EndsWith("|3,000|10,100", r(2))
                   Assert.StartsWith("|||伝票形式;", r(3))
                   ' The 200 tax is added last: 10,100 + 200 = 10,300, which matches the header's
                   ' closing balance.
                   Assert.EndsWith("|200|||10,300", r(3))
                   ' A double-click opens the row's slip (row n is the n-th FZ50 row that is no tax row).
                   If MyProject.Forms.frmInpDen.Visible Then MyProject.Forms.frmInpDen.Dispose()
                   m.shi_meisai.Items(2).Selected = True
                   Invoke(m, "shi_meisai_DoubleClick", m.shi_meisai, EventArgs.Empty)
                   Dim d = MyProject.Forms.frmInpDen
                   Assert.Equal("0005000004 5001 True", d.txtDenNo.Text & " " & d.txtTrCode.Text & " " & d.Visible)
                   d.Dispose()
                   ' A period: one tax row (98) closes each month.
                   m.chkKikan.Checked = True
                   ' The end month is set before the start month, then the search runs over both
                   ' months.
                   SetYm(m.cmbtoNen, m.cmbtoMonth, "2026/05")
                   SetYm(m.cmbNen, m.cmbMonth, "2026/04")
                   m.ToolStrip.Items(0).PerformClick()
                   ' Over both months the opening balance is 10,000. Purchases are 1,000 + 2,000 =
                   ' 3,000 with 100 + 200 = 300 tax, so 10,000 − 3,000 + 3,300 = 10,300.
                   Assert.StartsWith("5001|仕入先5001|10,000|3,000|7,000|3,000|300|10,300", Row(m.shi_header, 0))
                   m.shi_header.Items(0).Selected = True
                   Invoke(m, "shi_header_Click", m.shi_header, EventArgs.Empty)
                   r = Rows(m.shi_meisai)
                   ' Six lines: brought forward, the first month's slip and tax row, then the
                   ' second month's slip, the payment and the tax row.
                   Assert.Equal(6, r.Count)
                   ' 10,000 + 1,000 = 11,000, and then the first month's tax brings it to 11,100.
                   Assert.EndsWith("|1,000|外||11,000", r(1))
                   Assert.EndsWith("|100|||11,100", r(2))
                   Assert.EndsWith("|200|||10,300", r(5))
                   ' A reversed period is refused.
                   SetYm(m.cmbtoNen, m.cmbtoMonth, "2026/03")
               End Sub)
        ' The search runs in its own Ui.Run, so "OK" answers the error box about the end month
        ' coming before the start month.
        Ui.Run(Sub() m.ToolStrip.Items(0).PerformClick(), "OK")
        Assert.Contains("日付範囲指定に誤りがあります", Ui.Last(1)(0))
        Close(Function() m.ToolStrip)
    End Sub

    <Fact>
    Public Sub ShMotoPrintAndExcelPerSupplier()
        Seed()
        Ui.Run(Sub()
                   Menu("仕入管理", "仕入先元帳")
                   SetYm(m.cmbNen, m.cmbMonth, "2026/05")
                   SetRange(m.chkAll, m.cmbScode, m.cmbEcode, "5001", "5002")
                   m.ToolStrip.Items(0).PerformClick()
                   ' Both suppliers in the range get a header row.
                   Assert.Equal(2, m.shi_header.Items.Count)
                   ' chkDenZei is ticked before the header click and the print, so the tax gets
                   ' its own line per slip.
                   m.chkDenZei.Checked = True
                   m.shi_header.Items(0).Selected = True
                   Invoke(m, "shi_header_Click", m.shi_header, EventArgs.Empty)
                   Assert.NotEmpty(m.shi_meisai.Items)
               End Sub)
        ' The first drop-down item prints directly, with no preview. "Yes" confirms it.
        Ui.Run(Sub() DirectCast(m.ToolStrip.Items(1), ToolStripDropDownButton).DropDownItems(0).PerformClick(), "Yes")
        ' The print refilled the list the lines open from, so the shown lines are cleared.
        Ui.Run(Sub() Assert.Empty(m.shi_meisai.Items))
        Dim rep = Out("KAIMOTO.txt")
        ' One page per supplier in the range.
        Assert.Contains("Pages=2", rep)
        ' The supplier code is printed padded to 13 characters inside the parentheses.
        Assert.Contains("仕入先名=(5001         ) 仕入先5001", rep)
        Assert.Contains("[0]" & vbTab & "商品名=【前月繰越】" & vbTab & "差引金額=     11,100", rep)
        Assert.Contains("[1]" & vbTab & "伝票日付=2026/05/10" & vbTab & "伝票番号=5000002", rep)
        ' chkDenZei: the slip's tax row gets its own line with the slip's taxable amount.
        Assert.Contains("[2]" & vbTab & "商品名=(課税対象2,000)*" & vbTab & "金額=        200" & vbCrLf.Substring(1), rep)
        Assert.Contains("[3]" & vbTab & "伝票日付=2026/05/20", rep)
        Ui.Run(Sub() m.ToolStrip.Items(2).PerformClick(), "Yes", "OK")
        Assert.Contains("データ出力が完了しました。", Ui.Last(1)(0))
        ' The ledger's Excel export writes one file per supplier, named after the supplier name.
        Assert.Contains("【繰越残高】", Out("excel/仕入先5001.txt"))
        Assert.Contains("商品50002", Out("excel/仕入先5002.txt"))
        Close(Function() m.ToolStrip)
    End Sub

    <Fact>
    Public Sub SyohinPurchasesByCategoryMonthAndYearToDate()
        Seed()
        Ui.Run(Sub()
                   Menu("仕入管理", "商品管理")
                   ' Page 0 is the per-category view.
                   sy.shSyPage.SelectedIndex = 0
                   SetYm(sy.cmbNen, sy.cmbMonth, "2026/05")
                   SetRange(sy.chkAll, sy.cmbScode, sy.cmbEcode, "501", "502")
                   ' SetRange is used to untick the all-codes box. The category codes are then
                   ' picked by their bare prefix, which does not depend on the combo text being
                   ' padded to 13.
                   sy.cmbScode.SelectedIndex = sy.cmbScode.FindString("501")
                   sy.cmbEcode.SelectedIndex = sy.cmbEcode.FindString("502")
                   sy.ToolStrip.Items(0).PerformClick()
                   Dim r = Rows(sy.syView)
                   Assert.Equal(4, r.Count)
                   ' May, then the fiscal year from April (決算月 3).
                   Assert.StartsWith("50001|商品50001|2|2,000|3|3,000|", r(0))
                   Assert.StartsWith("50002|商品50002|3|1,500|3|1,500|", r(1))
                   ' Category subtotal: 2,000 + 1,500 = 3,500 for the month and 3,000 + 1,500 =
                   ' 4,500 for the year.
                   Assert.StartsWith("|(501分類501)||3,500||4,500|", r(2))
                   Assert.StartsWith("|◆◇　合計　◇◆||3,500||4,500|", r(3))
               End Sub)
        Ui.Run(Sub() sy.ToolStrip.Items(2).PerformClick(), "Yes", "OK")
        Assert.Contains("データ出力が完了しました。", Ui.Last(1)(0))
        Dim xl = Out("excel/Sheet1.txt")
        Assert.Contains("50001" & vbTab & "商品50001" & vbTab & "2" & vbTab & "2,000" & vbTab & "3" & vbTab & "3,000", xl)
        ' Everything fits on one preview page.
        Assert.Equal(1, PreviewPages())
        ' A reversed category range is refused.
        Ui.Run(Sub()
                   ' A start category after the end category must be refused.
                   sy.cmbScode.SelectedIndex = sy.cmbScode.FindString("502")
                   sy.cmbEcode.SelectedIndex = sy.cmbEcode.FindString("501")
                   sy.ToolStrip.Items(0).PerformClick()
               End Sub, "OK")
        Assert.Contains("開始・終了コード選択に誤りがあります", Ui.Last(1)(0))
        Close(Function() sy.ToolStrip)
    End Sub

    <Fact>
    Public Sub SyohinLedgerPerSupplier()
        Seed()
        Ui.Run(Sub()
                   Menu("仕入管理", "商品管理")
                   SetYm(sy.cmbNen, sy.cmbMonth, "2026/05")
                   ' Page 1 is the per-supplier view. Its range combos then hold supplier codes.
                   sy.shSyPage.SelectedIndex = 1
                   SetRange(sy.chkAll, sy.cmbScode, sy.cmbEcode, "5001", "5002")
                   sy.ToolStrip.Items(0).PerformClick()
                   ' One header row per supplier in the range.
                   Assert.Equal(2, sy.tk_header.Items.Count)
                   Assert.StartsWith("5001|仕入先5001|2|2,000|3|3,000|", Row(sy.tk_header, 0))
                   sy.tk_header.Items(0).Selected = True
                   ' Clicking the header fills tk_meisai with the products bought from that
                   ' supplier.
                   Invoke(sy, "tk_header_Click", sy.tk_header, EventArgs.Empty)
                   Assert.StartsWith("50001|商品50001|2|2,000|3|3,000|", Row(sy.tk_meisai, 0))
               End Sub)
        Ui.Run(Sub() sy.ToolStrip.Items(2).PerformClick(), "Yes", "OK")
        Assert.Contains("データ出力が完了しました。", Ui.Last(1)(0))
        ' In this view the export writes one file per supplier, named by supplier code.
        Dim xl = Out("excel/5001.txt")
        Assert.Contains("コード" & vbTab & "商品名" & vbTab & "数量" & vbTab & "仕入金額" & vbTab & "数量" & vbTab & "仕入金額" & vbTab & "仕入構成比" & vbTab & "平均単価", xl)
        Assert.Contains("50001" & vbTab & "商品50001" & vbTab & "2" & vbTab & "2,000" & vbTab & "3" & vbTab & "3,000", xl)
        Assert.Contains("50002" & vbTab & "商品50002", Out("excel/5002.txt"))
        ' One preview page per supplier in the range.
        Assert.Equal(2, PreviewPages())
        ' With the range narrowed to 5001 after the search, no page follows 5001's.
        Ui.Run(Sub() SetRange(sy.chkAll, sy.cmbScode, sy.cmbEcode, "5001", "5001"))
        Assert.Equal(1, PreviewPages())
        ' Supplier codes are compared in full (13 characters), not by their first 3.
        Ui.Run(Sub()
                   SetRange(sy.chkAll, sy.cmbScode, sy.cmbEcode, "5002", "5001")
                   sy.ToolStrip.Items(0).PerformClick()
               End Sub, "OK")
        Assert.Contains("開始・終了コード選択に誤りがあります", Ui.Last(1)(0))
        Close(Function() sy.ToolStrip)
    End Sub

    <Fact>
    Public Sub SyohinLedgerPerProduct()
        Seed()
        Ui.Run(Sub()
                   Menu("仕入管理", "商品管理")
                   SetYm(sy.cmbNen, sy.cmbMonth, "2026/05")
                   ' Page 2 is the per-product view. Its range combos hold product codes.
                   sy.shSyPage.SelectedIndex = 2
                   SetRange(sy.chkAll, sy.cmbScode, sy.cmbEcode, "50001", "50002")
                   sy.ToolStrip.Items(0).PerformClick()
                   Assert.Equal(2, sy.sy_header.Items.Count)
                   sy.sy_header.Items(0).Selected = True
                   ' The header click lists the suppliers the selected product was bought from.
                   Invoke(sy, "sy_header_Click", sy.sy_header, EventArgs.Empty)
                   Assert.StartsWith("5001|仕入先5001|2|2,000|3|3,000|", Row(sy.sy_meisai, 0))
               End Sub)
        Ui.Run(Sub() sy.ToolStrip.Items(2).PerformClick(), "Yes", "OK")
        Assert.Contains("データ出力が完了しました。", Ui.Last(1)(0))
        ' One export file per product, named by product code, with suppliers as the rows.
        Dim xl = Out("excel/50001.txt")
        Assert.Contains("コード" & vbTab & "仕入先名", xl)
        Assert.Contains("5001" & vbTab & "仕入先5001" & vbTab & "2" & vbTab & "2,000" & vbTab & "3" & vbTab & "3,000", xl)
        ' One preview page per product in the range.
        Assert.Equal(2, PreviewPages())
        ' With the range narrowed to 50001 after the search, no page follows 50001's.
        Ui.Run(Sub() SetRange(sy.chkAll, sy.cmbScode, sy.cmbEcode, "50001", "50001"))
        Assert.Equal(1, PreviewPages())
        Close(Function() sy.ToolStrip)
    End Sub
End Class
