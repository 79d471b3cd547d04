Imports System.IO
Imports System.Reflection
Imports Shelf.My

''' <summary>
''' Payments (支払): 支払予定表 (frmShiharai), 手形一覧表 (frmTegPRT), 手形期日入力 (frmTegINP),
''' 銀行設定 (frmMTBANK) and the payment slip's pickers (frmTgDate, frmBankSelect).
''' Own data: suppliers 4001-4004 closing on the 24th, slips 4001001... in 2026/04, banks 4xx.
''' </summary>
Public Class ShiharaiTests

    Private Shared seeded As Boolean

    Private Shared Sub Seed()
        Program.FirstStart()
        If seeded Then Return
        seeded = True
        Dim sql As String = ""
        sql &= Ft10("4001", "支払テスト商店", "131", "1", 50000)
        sql &= Ft10("4002", "四〇〇二物産", "025", "3", 0)
        sql &= Ft10("4003", "四〇〇三工業", "131", "3", 20000)
        sql &= Ft10("4004", "休眠商会", "131", "3", 0)
        ' 4001: a purchase before the period, a purchase with its tax line in it, a note and a note
        ' without due date; 4002: a purchase, a return and a note.
        sql &= Fz50("3", "1", "2026/03/10", 4001000, 1, "4001", "S4001", "前月商品", "個", "1", 5, 1000, 5000, " ", " ")
        sql &= Fz50("3", "1", "2026/04/10", 4001001, 1, "4001", "S4001", "商品A", "個", "1", 10, 1000, 10000, " ", " ")
        sql &= Fz50("3", "1", "2026/04/10", 4001001, 2, "4001", "zeicode", "消費税", " ", "1", 0, 0, 1000, " ", " ")
        sql &= Fz50("3", "1", "2026/04/10", 4001001, 3, "4001", "S4002", "商品B", "個", "1", 2, 500, 1000, " ", " ")
        sql &= Fz50("4", "5", "2026/04/20", 4001002, 1, "4001", "T-4001", "みずほ 銀行", " ", "0", 0, 0, 30000, "四月分", "2026/07/31")
        sql &= Fz50("4", "5", "2026/04/21", 4001003, 1, "4001", "T-4002", "みずほ 銀行", " ", "0", 0, 0, 5000, " ", " ")
        sql &= Fz50("3", "1", "2026/04/15", 4002001, 1, "4002", "S4001", "商品A", "個", "3", 8, 1000, 8000, " ", " ")
        sql &= Fz50("3", "2", "2026/04/16", 4002002, 1, "4002", "S4001", "商品A", "個", "3", 1, 1000, 1000, " ", " ")
        sql &= Fz50("4", "5", "2026/04/22", 4002003, 1, "4002", "T-4003", "四井銀行", " ", "0", 0, 0, 7000, " ", "2026/06/30")
        sql &= "insert into BANK(BANKCODE,BANKNAME) values('402','みずほ 銀行')"
        Ui.Run(Sub()
                   If Not Shelf.FETCHCLS.existCheck("select * from FS42 where FS42010 = '24'") Then
                       Shelf.FETCHCLS.exeSQL("insert into FS42(FS42010) values('24')")
                   End If
                   Assert.True(Shelf.FETCHCLS.exeSQL(sql))
               End Sub)
    End Sub

    ' A supplier as frmMT10 writes it, closing on the 24th.
    Private Shared Function Ft10(code As String, name As String, yaku As String, zei As String, zan As Long) As String
        Return "insert into FT10 values('1','" & code & "','" & name & "',' ',' ',' ',' ',' ',' ',' ','24','" & yaku & "','" & zei & "','1','1'," & zan & ");"
    End Function

    ' A slip line with the columns FETCHCLS.8.vb writes (kind 3 purchase lines, kind 4 payments).
    Private Shared Function Fz50(kub As String, tr As String, dt As String, no As Long, line As Integer, code As String,
                                 sy As String, name As String, unit As String, zei As String, su As Long, tanka As Long,
                                 kin As Long, biko As String, tgDate As String) As String
        Return "insert into FZ50 values('" & kub & "','" & tr & "','" & dt & "','" & dt & "'," & no & "," & line & ",'" & code &
               "','000','000','000','000','" & sy & "','000','" & name & "',' ','" & unit & "','" & zei & "'," & su & "," & tanka &
               "," & kin & ",0,0,'" & biko & "','" & tgDate & "','24','0','" & dt & "');"
    End Function

    Private Shared Sub Menu(top As String, item As String)
        Dim t = MyProject.Forms.ShelfNeo.MenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text.StartsWith(top))
        CType(t, ToolStripMenuItem).DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text.StartsWith(item)).PerformClick()
    End Sub

    Private Shared Sub Pick(cmb As ComboBox, text As String)
        If Not cmb.Items.Contains(text) Then cmb.Items.Add(text)
        cmb.SelectedItem = text
    End Sub

    Private Shared Sub Invoke(target As Object, name As String)
        target.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {target, EventArgs.Empty})
    End Sub

    Private Shared Function ViewRows(view As ListView) As List(Of String)
        Return view.Items.Cast(Of ListViewItem).Select(Function(r) String.Join("|", r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList
    End Function

    Private Shared Function Sheet(name As String) As String
        Return File.ReadAllText(Path.Combine(Ui.AppPath, "excel", name & ".txt"))
    End Function

    ' Opens 支払予定表 on closing 2026/04/24 with the given tab and searches.
    Private Shared Function Shiharai(tab As Integer) As Shelf.frmShiharai
        Dim f As Shelf.frmShiharai = Nothing
        Ui.Run(Sub()
                   Menu("締日処理", "支払予定表")
                   f = MyProject.Forms.frmShiharai
                   Pick(f.cmbNen, "2026")
                   Pick(f.cmbMonth, "04")
                   Pick(f.cmbDay, "24")
                   f.shimePage.SelectedIndex = tab
                   Invoke(f, "shimePage_Click")
                   f.ToolStrip.Items(0).PerformClick()
               End Sub)
        Return f
    End Function

    <Fact>
    Public Sub PaymentListTotalsTheClosingAndGoesToExcel()
        Seed()
        Dim f = Shiharai(0)
        Dim rows = ViewRows(f.shimeView)
        ' コード|仕入先名|前月残|支払額|差引額|仕入額|消費税|当月残|約定|税
        Assert.Contains("4001|支払テスト商店|55,000|35,000|20,000|11,000|1,000|32,000|翌月末|伝", rows)
        Assert.DoesNotContain(rows, Function(r) r.StartsWith("4004|"))
        Ui.Run(Sub() f.ToolStrip.Items(2).PerformClick(), "Yes")
        Dim xl = Sheet("Sheet1")
        Assert.Contains("コード	仕入先名	前回請求額	支払額	繰越額	仕入額	消費税	今回請求額	約定", xl)
        Assert.Contains("4001	支払テスト商店	55,000	35,000	20,000	11,000	1,000	32,000	翌月末", xl)
    End Sub

End Class
