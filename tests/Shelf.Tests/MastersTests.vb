Imports System.IO
Imports System.Reflection
Imports Shelf.My
Imports Shelf.FETCHCLS

''' <summary>台帳管理 (masters) and the CSV imports, driven from the menu as a user does.</summary>
Public Class MastersTests

    ''' <summary>
    ''' xUnit makes a new instance for each fact, so the program is started before every test. These
    ''' tests insert their own rows and use codes starting with 7.
    ''' </summary>
    Public Sub New()
        Program.FirstStart()
    End Sub

    ' ---- helpers ----

    ''' <summary>Clicks a menu item of ShelfNeo by the start of its texts, e.g. "台帳管理", "分類設定".</summary>
    ''' <summary>Selects the first list item that starts with the text.</summary>
    Private Shared Sub Choose(ByVal list As ListBox, ByVal start As String)
        ' FindIndex returns -1 when no item starts with the text, which clears the selection.
        ' Callers add a trailing space, as in "7002 ", so that a longer code such as 70021 cannot
        ' match.
        list.SelectedIndex = list.Items.Cast(Of String).ToList.FindIndex(Function(i) i.StartsWith(start))
    End Sub

    ''' <summary>Runs a form's private event handler (list and tab clicks).</summary>
    Private Shared Sub Raise(ByVal form As Object, ByVal handler As String)
        ' Invoked with a Nothing sender, so it only fits handlers that do not read their sender.
        form.GetType.GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Lines are joined with CRLF and end with one more CRLF. They are written in code page 932,
    ''' the Shift_JIS encoding, so the Japanese text is stored in that code page. Returns the full
    ''' path, which the tests hand to the open-file dialog as "Open:" plus the path.
    ''' </summary>
    Private Shared Function Csv(ByVal name As String, ByVal ParamArray lines() As String) As String
        Dim p = Path.Combine(Ui.AppPath, name)
        File.WriteAllText(p, String.Join(vbCrLf, lines) & vbCrLf, Text.Encoding.GetEncoding(932))
        Return p
    End Function

    ''' <summary>
    ''' The Excel exports are read back as text lines from excel/Sheet1.txt under the app path.
    ''' </summary>
    Private Shared Function Sheet() As String()
        Return File.ReadAllLines(Path.Combine(Ui.AppPath, "excel", "Sheet1.txt"))
    End Function

    ''' <summary>
    ''' Looks up a partner by kind and code. Returns Nothing when no row matches, otherwise the
    ''' first row fetched.
    ''' </summary>
    Private Shared Function FT10(ByVal kind As String, ByVal code As String) As FT10TYPE
        Dim l As New ArrayList
        fetchFT10("select * from FT10 where FT10010 = '" & kind & "' and FT10020 = '" & code & "'", l)
        Return If(l.Count = 0, Nothing, DirectCast(l(0), FT10TYPE))
    End Function

    ''' <summary>
    ''' Looks up a product by code. Returns Nothing when no row matches.
    ''' </summary>
    Private Shared Function FS30(ByVal code As String) As FS30TYPE
        Dim l As New ArrayList
        fetchFS30("select * from FS30 where FS30010 = '" & code & "'", l)
        Return If(l.Count = 0, Nothing, DirectCast(l(0), FS30TYPE))
    End Function

    Private Shared Function Exists(ByVal sql As String) As Boolean
        Return existCheck(sql)
    End Function

    ' ---- 基本設定 ----

    <Fact>
    Public Sub BasicSettingsAreSavedReloadedAndRestored()
        ' The current settings are read before any change, so the Finally block can put them back
        ' and the end of the test can compare against them.
        Dim org As New FC00TYPE
        Ui.Run(Sub() Assert.True(fetchFC00(org)))
        Try
            Ui.Run(Sub()
                       Menu("台帳管理", "基本設定")
                       With MyProject.Forms.frmMT00
                           .txtMail.Text = "t7@example.jp"
                           .cmbkHasu.SelectedItem = "切捨て"
                           .cmbHasu.SelectedItem = "切上げ"
                           .cmb_h_year.SelectedItem = "2019" : .cmb_h_month.SelectedItem = "10" : .cmb_h_day.SelectedItem = "01"
                           ' Items(0) saves. Items(1) then leaves the screen, and the next step
                           ' opens it again from the menu.
                           .ToolStrip.Items(0).PerformClick()
                           .ToolStrip.Items(1).PerformClick()
                       End With
                       ' The next rate is offered once a change date is saved.
                       Menu("台帳管理", "基本設定")
                       With MyProject.Forms.frmMT00
                           ' The next-rate date is set and saved on a second opening of the
                           ' screen.
                           .cmb_n_year.SelectedItem = "2024" : .cmb_n_month.SelectedItem = "04" : .cmb_n_day.SelectedItem = "01"
                           .ToolStrip.Items(0).PerformClick()
                           .ToolStrip.Items(1).PerformClick()
                       End With
                   End Sub)
            Dim fc As New FC00TYPE
            Ui.Run(Sub() fetchFC00(fc))
            Assert.Equal("t7@example.jp", fc.FC00130R)
            ' 金額端数 is read with the partners' coding (2 = 切捨て); 在庫端数 with 2 = 切上げ.
            Assert.Equal("2", fc.FC00290R)
            Assert.Equal("2", fc.FC00300R)
            ' 金額端数() returns the same stored code that fc shows, read through the program's own
            ' settings.
            Assert.Equal("2", Shelf.COMMONMDL.金額端数())
            Assert.Equal("2019/10/01", fc.FC00210R)
            Assert.Equal("2024/04/01", fc.FC00250R)
            ' The screen shows what was saved, including the next-rate date.
            Ui.Run(Sub()
                       Menu("台帳管理", "基本設定")
                       With MyProject.Forms.frmMT00
                           Assert.Equal("切捨て", .cmbkHasu.Text)
                           Assert.Equal("切上げ", .cmbHasu.Text)
                           Assert.Equal("2024", .cmb_n_year.Text)
                           Assert.Equal("04", .cmb_n_month.Text)
                       End With
                   End Sub)
        Finally
            ' Put the company settings back for every other test.
            Ui.Run(Sub()
                       Menu("台帳管理", "基本設定")
                       With MyProject.Forms.frmMT00
                           .txtMail.Text = org.FC00130R
                           ' Maps a stored code 1–3 back to combo text. The two combos list their
                           ' choices in different orders. For 金額端数, 1 is 四捨五入, 2 is 切捨て and 3 is
                           ' 切上げ. For 在庫端数, 2 is 切上げ and 3 is 切捨て. A stored "2" picks 切捨て in the
                           ' first combo and 切上げ in the second.
                           .cmbkHasu.SelectedIndex = .cmbkHasu.Items.IndexOf({"四捨五入", "切捨て", "切上げ"}(CInt(org.FC00290R) - 1))
                           .cmbHasu.SelectedIndex = .cmbHasu.Items.IndexOf({"四捨五入", "切上げ", "切捨て"}(CInt(org.FC00300R) - 1))
                           For Each c In {.cmb_h_year, .cmb_h_month, .cmb_h_day, .cmb_n_year, .cmb_n_month, .cmb_n_day}
                               ' "--" is picked in each of the six date combos.
                               c.SelectedItem = "--"
                           Next
                           .ToolStrip.Items(0).PerformClick()
                           .ToolStrip.Items(1).PerformClick()
                       End With
                   End Sub)
        End Try
        ' This runs after the Finally block, so it checks the restore the screen actually saved.
        Dim back As New FC00TYPE
        Ui.Run(Sub() fetchFC00(back))
        Assert.Equal(org.FC00130R, back.FC00130R)
        Assert.Equal(org.FC00290R, back.FC00290R)
        Assert.Equal(org.FC00300R, back.FC00300R)
        Assert.Equal(org.FC00210R, back.FC00210R)
        Assert.Equal(org.FC00250R, back.FC00250R)
    End Sub

    <Fact>
    Public Sub BasicSettingsRefuseAJapaneseEraWithoutConversionValue()
        Dim org As New FC00TYPE
        Ui.Run(Sub() fetchFC00(org))
        Ui.Run(Sub()
                   Menu("台帳管理", "基本設定")
                   With MyProject.Forms.frmMT00
                       ' Japanese-era dates are chosen with a non-numeric conversion value. The
                       ' save must stop with a message.
                       .opWa.Checked = True
                       .henkan.Text = "x"
                       .ToolStrip.Items(0).PerformClick()
                       .ToolStrip.Items(1).PerformClick()
                   End With
               End Sub, "OK")
        Assert.Contains("和暦変換値を入力して下さい。", Ui.Last(1)(0))
        Dim fc As New FC00TYPE
        Ui.Run(Sub() fetchFC00(fc))
        ' The refused save leaves both stored era settings unchanged.
        Assert.Equal(org.FC00040R, fc.FC00040R)
        Assert.Equal(org.FC00050R, fc.FC00050R)
    End Sub

    ' ---- 取引先設定 ----

    <Fact>
    Public Sub SuppliersAreAddedListedInOrderChangedExportedAndDeleted()
        Ui.Run(Sub()
                   Menu("台帳管理", "取引先設定")
                   With MyProject.Forms.frmMT10
                       .shiCode.Text = "7001" : .shiName.Text = "七仕入" : .shiFuri.Text = "よん"
                       ' The supplier is saved with its own sight, closing day, tax type and
                       ' rounding, which the checks below read back.
                       .cmbtkSight.SelectedItem = "翌月" : .cmbtkDay.SelectedItem = "25" : .cmbtkZei.SelectedItem = "請求"
                       .chktkSel.Checked = True : .cmbtkKh.SelectedItem = "切捨て" : .cmbtkZh.SelectedItem = "切上げ"
                       .txttkZan.Text = "1000"
                       .ToolStrip.Items(0).PerformClick()
                       .shiCode.Text = "7002" : .shiName.Text = "七仕入二" : .shiFuri.Text = "あ"
                       .ToolStrip.Items(0).PerformClick()
                       ' A second save of code 7002 must be refused as a duplicate. An empty code
                       ' must be refused next.
                       .shiCode.Text = "7002" : .shiName.Text = "x" : .shiFuri.Text = "x"
                       .ToolStrip.Items(0).PerformClick()
                       .shiCode.Text = ""
                       .ToolStrip.Items(0).PerformClick()
                   End With
               End Sub, "OK", "OK")
        ' Ui.Last(2) returns the last two messages in the order they appeared.
        Assert.Contains("コードが重複しています", Ui.Last(2)(0))
        Assert.Contains("仕入先コードが未入力です", Ui.Last(2)(1))
        Dim s = FT10("1", "7001")
        ' よん is stored as the katakana ヨン. 翌月 with day 25 is stored as "125". 請求 is stored as "2".
        ' The rounding codes follow the mapping above: 切捨て "2" and 切上げ "3". The opening balance is
        ' stored as 1000.
        Assert.Equal({"ヨン", " ", "125", "2", "2", "3", "1000"}, {s.FT10040R, s.FT10110R, s.FT10120R, s.FT10130R, s.FT10140R, s.FT10150R, CStr(s.FT10160R)})
        Ui.Run(Sub()
                   With MyProject.Forms.frmMT10
                       ' opsyu switches the screen to change mode and fills tklist.
                       .opsyu.PerformClick()
                       Dim mine = Function() .tklist.Items.Cast(Of String).Where(Function(i) i.StartsWith("700")).ToList
                       .cmbJyo.SelectedItem = "フリガナ"
                       ' By furigana, あ sorts before ヨン, so 7002 comes first. By code the order is
                       ' reversed.
                       Assert.Equal({"7002", "7001"}, mine().Select(Function(i) i.Substring(0, 4)))
                       .cmbJyo.SelectedItem = "コード"
                       Assert.Equal({"7001", "7002"}, mine().Select(Function(i) i.Substring(0, 4)))
                       ' Selecting a list item loads that supplier into the input fields. The
                       ' checks that follow prove the saved sight and rounding come back.
                       .tklist.SelectedIndex = .tklist.Items.IndexOf(mine()(0))
                       Assert.Equal("翌月", .cmbtkSight.Text)
                       Assert.Equal("切捨て", .cmbtkKh.Text)
                       Assert.Equal("切上げ", .cmbtkZh.Text)
                       .shiName.Text = "七仕入改"
                       .ToolStrip.Items(0).PerformClick()
                       ' Items(1) exports the list. "Yes" confirms it and "OK" closes the
                       ' completion message.
                       .ToolStrip.Items(1).PerformClick()
                   End With
               End Sub, "Yes", "OK")
        Assert.Equal("七仕入改", FT10("1", "7001").FT10030R)
        Dim row = Sheet().First(Function(l) l.StartsWith("7001" & vbTab))
        ' The sight and the day are exported together as "翌月25", the balance gets a comma, and the
        ' rounding codes are shown as text again.
        Assert.Equal({"7001", "七仕入改", "ヨン", " ", "翌月25", "請求", "1,000", "切捨て", "切上げ"}, row.Split(vbTab))
        Ui.Run(Sub()
                   With MyProject.Forms.frmMT10
                       ' opdel switches to delete mode. Items(0) then deletes the selected
                       ' supplier after a "Yes".
                       .opdel.PerformClick()
                       Choose(.tklist, "7002 ")
                       .ToolStrip.Items(0).PerformClick()
                       ' Back in register mode the own-rounding box can be ticked again.
                       .opent.PerformClick()
                       ' Returning to register mode enables the own-rounding box again.
                       Assert.True(.chktkSel.Enabled)
                       .ToolStrip.Items(2).PerformClick()
                   End With
               End Sub, "Yes")
        Assert.Contains("仕入先削除を実行します", Ui.Last(1)(0))
        Assert.Null(FT10("1", "7002"))
    End Sub

    ' ---- 商品設定 ----

    <Fact>
    Public Sub ProductsAreAddedListedByKanaAndCategoryChangedExportedAndDeleted()
        ' Two categories and a shelf are inserted before the screen opens, so its combos can offer
        ' them.
        Ui.Run(Sub() exeSQL("insert into FS40 values ('72','七二分類');insert into FS40 values ('73','七三分類');insert into FS49 values ('7-B')"))
        Ui.Run(Sub()
                   Menu("台帳管理", "商品設定")
                   With MyProject.Forms.frmMT30
                       .sycode.Text = "70001" : .cmbbuncode.SelectedItem = "72 七二分類" : .syname.Text = "七商品"
                       .furigana.Text = "かきく" : .kikaku.Text = "K1" : .tani.Text = "個" : .tanka.Text = "12.5"
                       .cmbzei.SelectedItem = "内税" : .cmbtana.SelectedItem = "7-B" : .cmbZaiko.SelectedItem = "無"
                       .ToolStrip.Items(0).PerformClick()
                       ' A spec containing an apostrophe checks that a quote survives the save.
                       .sycode.Text = "70002" : .cmbbuncode.SelectedItem = "73 七三分類" : .syname.Text = "七商品二" : .furigana.Text = "あい" : .kikaku.Text = "2'×4'"
                       .ToolStrip.Items(0).PerformClick()
                       ' 70003 reuses the name 七商品, so this save must be refused as a duplicate
                       ' name.
                       .sycode.Text = "70003" : .cmbbuncode.SelectedItem = "73 七三分類" : .syname.Text = "七商品" : .furigana.Text = "あ"
                       .ToolStrip.Items(0).PerformClick()
                   End With
               End Sub, "OK")
        Assert.Contains("商品名が重複しています", Ui.Last(1)(0))
        Dim p = FS30("70001")
        ' Category 72 is kept, the kana becomes カキク, the price keeps its decimal as 12.5, and
        ' shelf 7-B is stored. 内税 and 無 are both stored as "2".
        Assert.Equal({"72", "カキク", "12.5", "7-B", "2", "2"}, {p.FS30020R, p.FS30040R, CStr(p.FS30080R), p.FS30100R, p.FS30110R, p.FS30120R})
        Ui.Run(Sub()
                   With MyProject.Forms.frmMT30
                       ' Keeps only this test's codes as their first five characters, so rows from
                       ' other tests do not count.
                       Dim mine = Function(l As ListBox) l.Items.Cast(Of String).Where(Function(i) i.StartsWith("7000")).Select(Function(i) i.Substring(0, 5)).ToList
                       .opsyu.PerformClick()
                       .selTab.SelectedIndex = 1
                       Raise(MyProject.Forms.frmMT30, "selTab_Click")
                       ' The カ～コ kana range picks up カキク, so only 70001 is listed.
                       .cmbkana.SelectedItem = "カ～コ"
                       Assert.Equal({"70001"}, mine(.kanalist))
                       .selTab.SelectedIndex = 2
                       Raise(MyProject.Forms.frmMT30, "selTab_Click")
                       ' The category is chosen by its code prefix 73, which lists only 70002.
                       .cmbbun.SelectedItem = .cmbbun.Items.Cast(Of String).First(Function(i) i.StartsWith("73"))
                       Assert.Equal({"70002"}, mine(.bunlist))
                       Choose(.bunlist, "70002")
                       Assert.Equal("73 七三分類", .cmbbuncode.Text)
                       .syname.Text = "七商品改"
                       .ToolStrip.Items(0).PerformClick()
                       ' The second page must be selected and its click handler raised before
                       ' Items(1) exports.
                       .tabPage.SelectedIndex = 1
                       Raise(MyProject.Forms.frmMT30, "tabPage_Click")
                       .ToolStrip.Items(1).PerformClick()
                   End With
               End Sub, "Yes", "OK")
        Assert.Equal({"七商品改", "2'×4'"}, {FS30("70002").FS30030R, FS30("70002").FS30050R})
        ' The last cell of the first exported line is the sheet title.
        Assert.Equal("商品一覧", Sheet()(0).Split(vbTab).Last)
        ' The price is exported with two decimals, and the category name follows the category
        ' code.
        Assert.Contains("70001" & vbTab & "七商品" & vbTab & "カキク" & vbTab & "72" & vbTab & "七二分類" & vbTab & "K1" & vbTab & "個" & vbTab & "12.50" & vbTab & "内税" & vbTab & "7-B" & vbTab & "無", Sheet())
        Ui.Run(Sub()
                   With MyProject.Forms.frmMT30
                       .tabPage.SelectedIndex = 0
                       Raise(MyProject.Forms.frmMT30, "tabPage_Click")
                       .opdel.PerformClick()
                       Choose(.kenlist, "70002")
                       .ToolStrip.Items(0).PerformClick()
                       .ToolStrip.Items(2).PerformClick()
                   End With
               End Sub, "Yes")
        Assert.Contains("商品削除を実行します", Ui.Last(1)(0))
        Assert.Null(FS30("70002"))
    End Sub

    ' ---- インポート ----

    <Fact>
    Public Sub ProductCsvIsPreviewedAndImported()
        ' The header line is followed by three rows. 70011 has a category with trailing text,
        ' 70012 has a price that is not a number, and 70013 is a code that already exists.
        Dim path = Csv("fs30_7.csv", "コード,商品名,分類,フリガナ,規格,単位,単価",
                       "70011,七取込一,741x,ななとり,L,箱,100.5", "70012,七取込二,,ななに,,本,abc", "70013,七取込三,74,ナナ,,,1")
        ' 70013 is inserted before the import, so chkSkip has an existing row to leave alone.
        Ui.Run(Sub() exeSQL("insert into FS30 values ('70013','74','七既存',' ',' ',' ',0,0,0,' ','1','1',' ')"))
        Ui.Run(Sub()
                   Menu("ファイル", "インポート", "商品インポート")
                   With MyProject.Forms.frmImportFS30
                       .cmdImp.PerformClick()
                       .chkSkip.Checked = True
                       ' Each combo maps one field to a CSV column by its list index.
                       .cmbSyCode.SelectedIndex = 0 : .cmbSyName.SelectedIndex = 1 : .cmbBunCode.SelectedIndex = 3 : .cmbKana.SelectedIndex = 4
                       .cmbKikaku.SelectedIndex = 5 : .cmbTani.SelectedIndex = 6 : .cmbGenka.SelectedIndex = 7
                       .opKeigenZei.Checked = True
                       .tabPage.SelectedIndex = 1
                       Raise(MyProject.Forms.frmImportFS30, "tabPage_Click")
                       ' The preview marks each row 未 when its code is new and 済 when it already
                       ' exists.
                       Assert.Equal({"70011 未", "70012 未", "70013 済"}, .dataView.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(i.SubItems.Count - 1).Text))
                       .tabPage.SelectedIndex = 0
                       Raise(MyProject.Forms.frmImportFS30, "tabPage_Click")
                       ' Items(0) runs the import, answered by the file path, a "Yes" and an "OK".
                       ' Items(3) closes the screen.
                       .ToolStrip.Items(0).PerformClick()
                       .ToolStrip.Items(3).PerformClick()
                   End With
               End Sub, "Open:" & path, "Yes", "OK")
        Assert.Contains("商品データインポート完了しました。", Ui.Last(1)(0))
        Dim a = FS30("70011")
        ' The category is cut to "741", the price keeps 100.5, and the 軽減 tax option is stored as
        ' "3".
        Assert.Equal({"七取込一", "741", "ななとり", "L", "箱", "100.5", "3", "1"}, {a.FS30030R, a.FS30020R, a.FS30040R, a.FS30050R, a.FS30060R, CStr(a.FS30080R), a.FS30110R, a.FS30120R})
        ' The price "abc" is imported as 0 and does not stop the row.
        Assert.Equal(0, FS30("70012").FS30080R)
        ' The existing 70013 keeps its name because skipping was ticked.
        Assert.Equal("七既存", FS30("70013").FS30030R)
    End Sub

    <Fact>
    Public Sub PartnerCsvIsImportedAsSuppliers()
        ' The blank line must be passed over. 7012 has a closing day and a balance that are not
        ' numbers.
        Dim path = Csv("ft10_7.csv", "コード,名前,カナ,締日,残高", "7011,七取込先,ななとり,20,5000", "", "7012,七取込先二,ナナ,x,abc")
        Ui.Run(Sub()
                   Menu("ファイル", "インポート", "取引先インポート")
                   With MyProject.Forms.frmImportFT10
                       .cmdImp.PerformClick()
                       .chkSkip.Checked = True
                       .cmbTkCode.SelectedIndex = 0 : .cmbTkName.SelectedIndex = 1 : .cmbKana.SelectedIndex = 3
                       .cmbShime.SelectedIndex = 4 : .cmbShiKin.SelectedIndex = 5
                       .ToolStrip.Items(0).PerformClick()
                       .ToolStrip.Items(3).PerformClick()
                   End With
               End Sub, "Open:" & path, "Yes", "OK")
        Assert.Contains("仕入先データインポート完了しました。", Ui.Last(1)(0))
        Dim a = FT10("1", "7011")
        ' The closing day 20 is kept, and the two columns not in the file are stored as "000".
        Assert.Equal({"七取込先", "ななとり", "20", "000", "000", "5000"}, {a.FT10030R, a.FT10040R, a.FT10110R, a.FT10140R, a.FT10150R, CStr(a.FT10160R)})
        Dim b = FT10("1", "7012")
        ' An unusable closing day becomes a blank, and an unusable balance becomes 0.
        Assert.Equal({" ", "0"}, {b.FT10110R, CStr(b.FT10160R)})
    End Sub

    <Fact>
    Public Sub SlipCsvBecomesNumberedOutboundSlipsOfTenLinesAtMost()
        Dim d1 = Today.AddDays(-1), d2 = Today
        Dim lines As New List(Of String) From {"日付,出庫先,商品,数量,備考"}
        ' Eleven lines share one date, partner and note, which is more than one slip holds.
        For i = 1 To 11
            lines.Add(d1.ToString("yyyy/M/d") & ",7021,70021," & i & ",七備考")
        Next
        ' This date uses dashes and the note has an apostrophe. Both must import.
        lines.Add(d2.ToString("yyyy-MM-dd") & ",7021,70022,3,O'Neil")
        ' 79999 is not a product, so this line must write nothing.
        lines.Add(d2.ToString("yyyy/MM/dd") & ",7021,79999,1,")
        Dim path = Csv("den_7.csv", lines.ToArray)
        ' The second product's name holds an apostrophe, written doubled inside the SQL literal.
        Ui.Run(Sub() exeSQL("insert into FS30 values ('70021','74','七伝票品',' ',' ','個',0,50,0,'7-C','1','1',' ');insert into FS30 values ('70022','74','七伝票品''二',' ',' ','本',0,50,0,' ','1','1',' ')"))
        Dim no0 = 0L
        ' no0 is taken as one less than what GetDenNo(2) returns, so the imported slips are
        ' expected as no0 + 1, + 2 and + 3.
        Ui.Run(Sub() no0 = GetDenNo(2) - 1)
        Ui.Run(Sub()
                   Menu("ファイル", "インポート", "伝票データインポート")
                   With MyProject.Forms.frmimportData
                       .cmdImp.PerformClick()
                       .RadioButton1.Checked = True
                       .cmbDenDate.SelectedIndex = 0 : .cmbTkCode.SelectedIndex = 2 : .cmbSyCode.SelectedIndex = 2
                       .cmbSu.SelectedIndex = 3 : .cmbBikoh.SelectedIndex = 5
                       .cmdOk.PerformClick()
                       .cmdEnd.PerformClick()
                   End With
               End Sub, "Open:" & path, "Yes", "OK")
        Assert.Contains("伝票インポート正常終了しました。", Ui.Last(1)(0))
        Dim rows As New ArrayList
        Ui.Run(Sub() fetchMei("select * from FZ50 where FZ50010 = '5' and FZ50050 > " & no0 & " and FZ50070 = '7021' order by FZ50050, FZ50060", rows))
        ' Each row becomes its slip number relative to no0, a colon, and its line number.
        Dim got = rows.Cast(Of FZ50TYPE).Select(Function(r) r.FZ50050R - no0 & ":" & r.FZ50060R).ToList
        Dim want As New List(Of String)
        For i = 1 To 10 : want.Add("1:" & i) : Next
        want.AddRange({"1:99", "2:1", "2:99", "3:1", "3:99"})
        Assert.Equal(want, got)
        Dim first = rows.Cast(Of FZ50TYPE).First
        ' Rows are written as slip type "2" with the date normalised to yyyy/MM/dd, and the note
        ' is taken from the CSV.
        Assert.Equal({"2", d1.ToString("yyyy/MM/dd"), "70021", "七備考"}, {first.FZ50020R, first.FZ50040R, first.FZ50120R, first.FZ50230R})
        Dim third = rows.Cast(Of FZ50TYPE).Where(Function(r) r.FZ50050R - no0 = 3).ToList
        ' Slip 3 keeps quantity 3, the product name with its apostrophe, and the apostrophe note.
        ' The same note also appears in the name column of its total row.
        Assert.Equal({"3", "七伝票品'二", "O'Neil", "O'Neil"}, {CStr(third(0).FZ50180R), third(0).FZ50140R, third(0).FZ50230R, third(1).FZ50140R})
    End Sub

    <Fact>
    Public Sub MastersInUseAreNotDeleted()
        ' Category 79 and shelf 7-Z are used by product 70009. Closing day 27 is used by partner
        ' 7008. Partner 7009 and product 70009 are used by an outbound slip. Each master below is
        ' therefore in use.
        Ui.Run(Sub() exeSQL("insert into FS40 values ('79','七九分類');insert into FS49 values ('7-Z');insert into FS42 values ('27');" &
                            "insert into FS30 values ('70009','79','七使用品',' ',' ',' ',0,0,0,'7-Z','1','1',' ');" &
                            "insert into FT10 values ('1','7008','七締先','ナ',' ',' ',' ',' ',' ',' ','27',' ',' ','000','000',0);" &
                            "insert into FT10 values ('2','7009','七使用先','ナ',' ',' ',' ',' ',' ',' ',' ',' ',' ',' ',' ',0);" &
                            "insert into FZ50 values ('5','2','2026/01/07','2026/01/07',97001,1,'7009','000','000','000','7-Z','70009','79','七使用品',' ',' ',' ',1,0,0,0,0,' ',' ',' ','0','2026/01/07')"))
        Ui.Run(Sub()
                   Menu("台帳管理", "取引先設定")
                   With MyProject.Forms.frmMT10
                       .selTab.SelectedIndex = 1
                       .opdel.PerformClick()
                       Choose(.tklist, "7009 ")
                       .ToolStrip.Items(0).PerformClick()
                       .ToolStrip.Items(2).PerformClick()
                   End With
                   Menu("台帳管理", "商品設定")
                   With MyProject.Forms.frmMT30
                       .opdel.PerformClick()
                       Choose(.kenlist, "70009 ")
                       .ToolStrip.Items(0).PerformClick()
                       .ToolStrip.Items(2).PerformClick()
                   End With
                   Menu("台帳管理", "分類設定")
                   With MyProject.Forms.frmMT40
                       .opdel.PerformClick()
                       Choose(.kenlist, "79 ")
                       Raise(MyProject.Forms.frmMT40, "kenlist_Click")
                       .ToolStrip.Items(0).PerformClick()
                       .Close()
                   End With
                   Menu("台帳管理", "締日設定")
                   With MyProject.Forms.frmMT42
                       .opdel.PerformClick()
                       Choose(.kenlist, "27日")
                       Raise(MyProject.Forms.frmMT42, "kenlist_Click")
                       .ToolStrip.Items(0).PerformClick()
                       .Close()
                   End With
                   Menu("台帳管理", "棚番設定")
                   With MyProject.Forms.frmMT49
                       .opdel.PerformClick()
                       Choose(.kenlist, "7-Z")
                       Raise(MyProject.Forms.frmMT49, "kenlist_Click")
                       .ToolStrip.Items(0).PerformClick()
                       .Close()
                   End With
               End Sub, "OK", "OK", "OK", "OK", "OK")
        Assert.Contains("出庫ﾃﾞｰﾀに登録済みの為、削除不可です。", Ui.Last(5)(0))
        Assert.Contains("伝票が入力済みの為、削除できません", Ui.Last(5)(1))
        Assert.Contains("商品に登録済の為削除不可です", Ui.Last(5)(2))
        Assert.Contains("取引先に登録済の為削除不可です", Ui.Last(5)(3))
        Assert.Contains("商品に登録済の為削除不可です", Ui.Last(5)(4))
        ' Both refused deletes leave their rows in place.
        Assert.NotNull(FT10("2", "7009"))
        Assert.NotNull(FS30("70009"))
        ' The imports offer no delete-all while slips exist.
        Ui.Run(Sub()
                   Menu("ファイル", "インポート", "商品インポート")
                   ' The product import's second tool item is disabled.
                   Assert.False(MyProject.Forms.frmImportFS30.ToolStrip.Items(1).Enabled)
                   MyProject.Forms.frmImportFS30.Close()
                   Menu("ファイル", "インポート", "取引先インポート")
                   ' opTokui is chosen before the second tool item of the partner import is
                   ' checked.
                   MyProject.Forms.frmImportFT10.opTokui.PerformClick()
                   Assert.False(MyProject.Forms.frmImportFT10.ToolStrip.Items(1).Enabled)
                   MyProject.Forms.frmImportFT10.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ProductScreenFollowsCategoriesAddedWhileItIsOpen()
        Ui.Run(Sub() exeSQL("insert into FS40 values ('77','七七分類');insert into FS30 values ('70007','77','七七品','ナ',' ',' ',0,0,0,' ','1','1',' ')"))
        Ui.Run(Sub()
                   Menu("台帳管理", "商品設定")
                   ' A category is added after the screen opens. Activated is raised by hand
                   ' because no real window activation happens here.
                   exeSQL("insert into FS40 values ('76','七六分類')")
                   Raise(MyProject.Forms.frmMT30, "frmMT30_Activated")
                   With MyProject.Forms.frmMT30
                       .opsyu.PerformClick()
                       Choose(.kenlist, "70007 ")
                       ' After the reload the product still shows its own category, 77, in the
                       ' combo.
                       Assert.Equal("77 七七分類", .cmbbuncode.Text)
                       .ToolStrip.Items(2).PerformClick()
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub SlipCsvWithoutKnownProductsWritesNoSlip()
        ' The only product in the file is unknown.
        Dim path = Csv("den_7x.csv", "日付,商品,数量", "2026/1/8,79998,1")
        Dim no0 = 0L, no1 = 0L
        ' GetDenNo(0) is read before and after the import. An import that writes nothing must
        ' leave it unchanged.
        Ui.Run(Sub() no0 = GetDenNo(0))
        Ui.Run(Sub()
                   Menu("ファイル", "インポート", "伝票データインポート")
                   With MyProject.Forms.frmimportData
                       .cmdImp.PerformClick()
                       .cmbSyCode.SelectedIndex = 1 : .cmbSu.SelectedIndex = 2
                       .cmdOk.PerformClick()
                       .cmdEnd.PerformClick()
                   End With
               End Sub, "Open:" & path, "Yes", "OK")
        Ui.Run(Sub() no1 = GetDenNo(0))
        Assert.Equal(no0, no1)
        ' No outbound row exists for the CSV's date.
        Assert.False(Exists("select * from FZ50 where FZ50010 = '5' and FZ50040 = '2026/01/08'"))
    End Sub

    ' ---- 分類・締日・棚番・備考 ----

    <Fact>
    Public Sub CategoriesAreAddedChangedListedAndDeleted()
        Ui.Run(Sub()
                   Menu("台帳管理", "分類設定")
                   With MyProject.Forms.frmMT40
                       .buncode.Text = "71" : .bunname.Text = "テスト分類"
                       .ToolStrip.Items(0).PerformClick()
                       .opsyu.PerformClick()
                       ' The trailing space keeps "71 " from matching a longer code that starts
                       ' with 71.
                       Choose(.kenlist, "71 ")
                       ' The list click handler is raised by hand to load the selected category
                       ' into the input fields.
                       Raise(MyProject.Forms.frmMT40, "kenlist_Click")
                       Assert.Equal("71", .buncode.Text)
                       .bunname.Text = "変更分類"
                       .ToolStrip.Items(0).PerformClick()
                       .ToolStrip.Items(1).PerformClick()
                   End With
               End Sub, "Yes", "OK")
        Assert.Contains("データ出力が完了しました。", Ui.Last(1)(0))
        ' The exported sheet holds the changed name next to code 71.
        Assert.Contains("71" & vbTab & "変更分類", Sheet())
        Ui.Run(Sub()
                   With MyProject.Forms.frmMT40
                       .opdel.PerformClick()
                       Choose(.kenlist, "71 ")
                       Raise(MyProject.Forms.frmMT40, "kenlist_Click")
                       ' In delete mode Items(0) deletes after a "Yes". Items(2) closes the
                       ' screen.
                       .ToolStrip.Items(0).PerformClick()
                       .ToolStrip.Items(2).PerformClick()
                   End With
               End Sub, "Yes")
        Assert.Contains("分類削除を実行します", Ui.Last(1)(0))
        Assert.False(Exists("select * from FS40 where FS40010 = '71'"))
    End Sub

    <Fact>
    Public Sub ClosingDaysAreAddedAndDeleted()
        Ui.Run(Sub()
                   Menu("台帳管理", "締日設定")
                   With MyProject.Forms.frmMT42
                       .shime.Text = "7"
                       .ToolStrip.Items(0).PerformClick()
                       .shime.Text = "7"
                       ' The same closing day entered twice must be refused, and the first one
                       ' must stay stored.
                       .ToolStrip.Items(0).PerformClick()
                   End With
               End Sub, "OK")
        Assert.Contains("締日が重複しています", Ui.Last(1)(0))
        Assert.True(Exists("select * from FS42 where FS42010 = '7'"))
        Ui.Run(Sub()
                   With MyProject.Forms.frmMT42
                       .opdel.PerformClick()
                       ' The list shows each closing day with 日 after the number, while the input
                       ' box holds the bare number.
                       .kenlist.SelectedItem = "7日"
                       Raise(MyProject.Forms.frmMT42, "kenlist_Click")
                       Assert.Equal("7", .shime.Text)
                       .ToolStrip.Items(0).PerformClick()
                       .ToolStrip.Items(1).PerformClick()
                   End With
               End Sub, "Yes")
        Assert.Contains("締日削除を実行します", Ui.Last(1)(0))
        Assert.False(Exists("select * from FS42 where FS42010 = '7'"))
    End Sub

    <Fact>
    Public Sub ShelvesAreAddedListedInExcelAndDeleted()
        Ui.Run(Sub()
                   Menu("台帳管理", "棚番設定")
                   With MyProject.Forms.frmMT49
                       .tana.Text = "7-A"
                       .ToolStrip.Items(0).PerformClick()
                       .ToolStrip.Items(1).PerformClick()
                   End With
               End Sub, "OK")
        ' The shelf export puts the title on the first line, then one shelf per line.
        Assert.Equal("棚番一覧", Sheet()(0))
        Assert.Contains("7-A", Sheet())
        Ui.Run(Sub()
                   With MyProject.Forms.frmMT49
                       .opdel.PerformClick()
                       .kenlist.SelectedItem = "7-A"
                       Raise(MyProject.Forms.frmMT49, "kenlist_Click")
                       .ToolStrip.Items(0).PerformClick()
                       .ToolStrip.Items(2).PerformClick()
                   End With
               End Sub, "Yes")
        Assert.Contains("棚番削除を実行します", Ui.Last(1)(0))
        Assert.False(Exists("select * from FS49 where FS49010 = '7-A'"))
    End Sub

    <Fact>
    Public Sub NotesAreAddedChangedAndDeleted()
        Ui.Run(Sub()
                   Menu("台帳管理", "備考設定")
                   With MyProject.Forms.frmMT48
                       ' The third tab holds the outbound notes, which are stored with kind '5'.
                       .selTab.SelectedIndex = 2
                       Raise(MyProject.Forms.frmMT48, "selTab_Click")
                       .syubikoh.Text = "7出庫備考"
                       .ToolStrip.Items(0).PerformClick()
                       .opsyu.PerformClick()
                       .syulist.SelectedItem = "7出庫備考"
                       ' Selecting the note and raising the click handler loads it for change
                       ' mode.
                       Raise(MyProject.Forms.frmMT48, "syulist_Click")
                       .syubikoh.Text = "7出庫備考改"
                       .ToolStrip.Items(0).PerformClick()
                   End With
               End Sub)
        Assert.True(Exists("select * from FS48 where FS48010 = '5' and FS48020 = '7出庫備考改'"))
        ' The old text is gone, so a change rewrites the row instead of adding a second one.
        Assert.False(Exists("select * from FS48 where FS48020 = '7出庫備考'"))
        Ui.Run(Sub()
                   With MyProject.Forms.frmMT48
                       .opdel.PerformClick()
                       .syulist.SelectedItem = "7出庫備考改"
                       Raise(MyProject.Forms.frmMT48, "syulist_Click")
                       .ToolStrip.Items(0).PerformClick()
                       ' In delete mode Items(0) deletes the selected note after a "Yes".
                       .ToolStrip.Items(1).PerformClick()
                   End With
               End Sub, "Yes")
        Assert.Contains("備考削除を実行します", Ui.Last(1)(0))
        Assert.False(Exists("select * from FS48 where FS48020 = '7出庫備考改'"))
    End Sub

End Class
