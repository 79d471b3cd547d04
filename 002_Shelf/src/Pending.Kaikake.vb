' Placeholders so that the build compiles: the ledgers (買掛・元帳) issue gives these their job and removes this file.
Partial Module COMMONMDL
    Public Function xyLafFormat(ByVal ws As Object) As Boolean
        Throw New NotImplementedException("商品管理")
    End Function
    Public Function fromToEnd(ByVal inpDate As String, ByRef ftoDay As fromToDate, ByVal sw As Boolean) As Boolean
        Throw New NotImplementedException("商品管理")
    End Function
    Public Function 元帳startEnd(ByVal nen As String, ByVal month As String, ByVal toNen As String, ByVal toMonth As String, ByRef ftoDay As fromToDate) As Boolean
        Throw New NotImplementedException("元帳")
    End Function
End Module
Partial Public Class frmshMoto
    Private Function FZ50Edit(ByRef listAfter As ArrayList, ByVal zeiKub As String, ByRef strul() As Long) As Boolean
        Throw New NotImplementedException("元帳")
    End Function
End Class
