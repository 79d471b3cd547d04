Imports System.IO
Imports Shelf.My

''' <summary>Starts the program once per test run, the way a user starts it the first time.</summary>
Public Module Program
    Public StartMessages As List(Of String)
    Public RestartMessages As List(Of String)
    Public CancelWroteIni As Boolean

    Public Sub FirstStart()
        If StartMessages IsNot Nothing Then Return
        File.Delete(Path.Combine(Ui.AppPath, "shelf_sys.ini"))
        File.Delete(Path.Combine(Ui.AppPath, "zk.mdb"))
        Ui.Run(Sub() MyProject.Forms.ShelfNeo.Show())
        ' Cancel in the folder dialog writes nothing.
        Ui.Run(Sub() MyProject.Forms.frmMDBCr.btnPath.PerformClick(), "Cancel")
        CancelWroteIni = File.Exists(Path.Combine(Ui.AppPath, "shelf_sys.ini"))
        ' The folder dialog starts at the program's folder: OK, then Yes and OK to the messages.
        Ui.Run(Sub() MyProject.Forms.frmMDBCr.btnPath.PerformClick(), "OK", "Yes", "OK", "OK")
        StartMessages = Ui.Last(4)
        ' Start again: a new main form (the default instance) over the database just made.
        Ui.Run(Sub() MyProject.Forms.ShelfNeo.Dispose())
        Ui.Run(Sub() MyProject.Forms.ShelfNeo.Show(), "OK")
        RestartMessages = Ui.Last(1)
    End Sub
End Module
