Imports System.IO
Imports Shelf.My

''' <summary>Starts the program once per test run, the way a user starts it the first time.</summary>
Public Module Program
    Public StartMessages As List(Of String)

    Public Sub FirstStart()
        If StartMessages IsNot Nothing Then Return
        File.Delete(Path.Combine(Ui.AppPath, "shelf_sys.ini"))
        File.Delete(Path.Combine(Ui.AppPath, "zk.mdb"))
        Ui.Run(Sub() MyProject.Forms.ShelfNeo.Show())
        ' The folder dialog starts at the program's folder: OK, then Yes and OK to the two messages.
        Ui.Run(Sub() MyProject.Forms.frmMDBCr.btnPath.PerformClick(), "OK", "Yes", "OK")
        StartMessages = Ui.Last(3)
    End Sub
End Module
