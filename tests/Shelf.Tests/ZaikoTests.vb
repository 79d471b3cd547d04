Imports System.IO
Imports Shelf.My

''' <summary>Stocktaking (frmTana), the monthly stock report (frmZaiko) and the in/out ledger (frmZaikoMei).</summary>
Public Class ZaikoTests
    Private Shared seeded As Boolean

    ' Products 60001 (shelf 6A, 10 in at 100 on 06/05, 4 out on 06/10) and 60002 (shelf 6B, 5 in
    ' at 200) in 2026/06, as FETCHCLS.8.vb writes purchase (kind 3) and issue (kind 5) lines.
    Private Shared Sub Seed()
        Program.FirstStart()
        If seeded Then Return
        seeded = True
        Dim sql = Fs30("60001", "在庫テスト１", "6A", 100) & Fs30("60002", "在庫テスト２", "6B", 200) &
            Fz50("3", "1", "2026/06/05", 600001, 1, "6001", "60001", 10, 100, 1000) &
            Fz50("3", "1", "2026/06/05", 600001, 99, "6001", "合計", 0, 0, 1000) &
            Fz50("3", "1", "2026/06/06", 600002, 1, "6001", "60002", 5, 200, 1000) &
            Fz50("5", "2", "2026/06/10", 600003, 1, "6002", "60001", 4, 0, 0)
        ' initDataSet: the settings a later start loads (ShelfNeo.vb:62).
        Ui.Run(Sub() Assert.True(Shelf.FETCHCLS.exeSQL(sql) And Shelf.FETCHCLS.initDataSet()))
    End Sub

    Private Shared Function Fs30(code As String, name As String, tana As String, genka As Single) As String
        Return "insert into FS30 values('" & code & "','601','" & name & "',' ',' ','個',0," & genka & ",0,'" & tana & "','1','1',' ');"
    End Function

    Private Shared Function Fz50(kind As String, tr As String, d As String, no As Long, line As Integer, partner As String,
                                 code As String, su As Long, tanka As Single, kin As Long) As String
        Return "insert into FZ50 values('" & kind & "','" & tr & "','" & d & "','" & d & "'," & no & "," & line & ",'" & partner &
            "','000','000','000','6A','" & code & "','601','name',' ','個','1'," & su & "," & tanka & "," & kin & ",0,0,' ','  ','31','0','" & d & "');"
    End Function

    Private Shared Sub MenuClick(ParamArray path() As String)
        Dim items As ToolStripItemCollection = MyProject.Forms.ShelfNeo.MenuStrip.Items
        Dim item As ToolStripMenuItem = Nothing
        For Each t In path
            item = items.OfType(Of ToolStripMenuItem).First(Function(i) i.Text = t)
            items = item.DropDownItems
        Next
        item.PerformClick()
    End Sub

    Private Shared Function Tool(f As Form, text As String) As ToolStripItem
        Dim strip = f.Controls.OfType(Of ToolStrip).First(Function(s) Not TypeOf s Is MenuStrip)
        For Each i As ToolStripItem In strip.Items
            If i.Text = text Then Return i
            If TypeOf i Is ToolStripDropDownButton Then
                For Each d As ToolStripItem In CType(i, ToolStripDropDownButton).DropDownItems
                    If d.Text = text Then Return d
                Next
            End If
        Next
        Throw New Exception("no tool " & text)
    End Function

    Private Shared Function ReadOut(name As String) As String
        Return File.ReadAllText(Path.Combine(Ui.AppPath, name))
    End Function

    <Fact>
    Public Sub ZaikoReportListsMonthAndPrintsAndExports()
        Seed()
        Ui.Run(Sub()
                   MenuClick("在庫管理(&Z)", "在庫月報(&G)")
                   Dim f = MyProject.Forms.frmZaiko
                   f.cmbNen.Text = "2026"
                   f.cmbMonth.Text = "06"
                   Tool(f, "検索(&S)").PerformClick()
                   Dim row = f.zaikoView.Items.Cast(Of ListViewItem).First(Function(r) r.Text = "60001")
                   Console.WriteLine(String.Join("|", row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
                   Tool(f, "プレビュー(&V)").PerformClick()
               End Sub, "Yes")
        Console.WriteLine(ReadOut("ZAIKO.txt"))
        Ui.Run(Sub() Tool(MyProject.Forms.frmZaiko, "エクセル(&X)").PerformClick(), "Yes", "OK")
        Console.WriteLine(String.Join(vbLf, Ui.Messages))
        For Each f In Directory.GetFiles(Path.Combine(Ui.AppPath, "excel"))
            Console.WriteLine(f)
            Console.WriteLine(File.ReadAllText(f))
        Next
    End Sub
    Private Shared Sub Invoke(f As Object, name As String)
        f.GetType.GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub ZaikoMeiListsMovementsPrintsAndExports()
        Seed()
        For Each hoho In {"1", "2"}
            Ui.Run(Sub()
                       Shelf.COMMONMDL.FC00310Z = hoho
                       MenuClick("在庫管理(&Z)", "入出庫台帳(&M)")
                       Dim f = MyProject.Forms.frmZaikoMei
                       f.cmbNen.Text = "2026"
                       f.cmbMonth.Text = "06"
                       Tool(f, "検索(&S)").PerformClick()
                       Dim row = f.zaiView.Items.Cast(Of ListViewItem).First(Function(r) r.Text = "60001")
                       Console.WriteLine(String.Join("|", row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
                       row.Selected = True
                       Invoke(f, "zaiView_Click")
                       For Each r As ListViewItem In f.meiView.Items
                           Console.WriteLine(String.Join("|", r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
                       Next
                       Tool(f, "プレビュー(&V)").PerformClick()
                   End Sub, If(hoho = "1", {"Yes", "OK"}, {"Yes"}))
            For Each n In {"ZAIKOMEI.txt", "ZAIKOMEI_IDO.txt"}
                If File.Exists(Path.Combine(Ui.AppPath, n)) Then Console.WriteLine(ReadOut(n))
            Next
            Ui.Run(Sub() Tool(MyProject.Forms.frmZaikoMei, "エクセル(&X)").PerformClick(), "Yes", "OK")
            Console.WriteLine(String.Join(vbLf, Ui.Messages))
            For Each f In Directory.GetFiles(Path.Combine(Ui.AppPath, "excel"))
                Console.WriteLine(f)
                Console.WriteLine(File.ReadAllText(f))
            Next
            Ui.Run(Sub() Tool(MyProject.Forms.frmZaikoMei, "閉じる(&E)").PerformClick())
        Next
    End Sub
End Class
