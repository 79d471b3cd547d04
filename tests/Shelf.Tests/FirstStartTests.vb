Imports System.IO
Imports Shelf.My

''' <summary>The program's first start: no shelf_sys.ini, frmMDBCr creates the database.</summary>
Public Class FirstStartTests

    ''' <summary>
    ''' Runs the first start once, then checks its messages, the written shelf_sys.ini and zk.mdb,
    ''' and, inside Ui.Run, the stored date, a settings row and the menu state.
    ''' </summary>
    <Fact>
    Public Sub FirstStartCreatesTheDatabaseAndOpensTheMenus()
        Program.FirstStart()
        Assert.False(Program.CancelWroteIni)
        Assert.Contains(Program.StartMessages, Function(m) m.Contains("データベースを新規作成します"))
        Assert.Contains(Program.StartMessages, Function(m) m.Contains("データベース作成が完了しました。"))
        Assert.DoesNotContain(Program.StartMessages, Function(m) m.StartsWith("UNEXPECTED"))
        ' The ini is read as plain text, so these checks only look for substrings, such as the
        ' PATH entry built from Ui.AppPath.
        Dim ini = File.ReadAllText(Path.Combine(Ui.AppPath, "shelf_sys.ini"))
        Assert.Contains("PATH=" & Ui.AppPath, ini)
        Assert.Contains("NAVI=On", ini)
        Assert.True(File.Exists(Path.Combine(Ui.AppPath, "zk.mdb")))
        ' The second start stamps the two-month trial and says so.
        Dim limit = DateAdd("m", 2, Today)
        Assert.Contains(limit & "まで試用できます。", Program.RestartMessages(0))
        Ui.Run(Sub()
                   Assert.Equal(CStr(limit), Shelf.FETCHCLS.fetchMDB())
                   Dim fc00 As New Shelf.FETCHCLS.FC00TYPE
                   Assert.True(Shelf.FETCHCLS.fetchFC00(fc00))
                   Assert.Equal("1988", fc00.FC00050R)
                   Dim items = MyProject.Forms.ShelfNeo.MenuStrip.Items
                   ' Menu items are checked by position: indexes 0 to 7 must be enabled and index
                   ' 8 disabled.
                   For i = 0 To 7
                       Assert.True(items(i).Enabled)
                   Next
                   Assert.False(items(8).Enabled)
                   Assert.True(MyProject.Forms.frmMenu.Visible)
               End Sub)
    End Sub
End Class
