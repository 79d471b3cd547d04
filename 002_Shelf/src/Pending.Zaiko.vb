' Placeholders so that the build compiles: the stock (在庫管理) issue gives these their job and removes this file.
Partial Module COMMONMDL
    Public Function FZ50データ抽出(ByVal code As String, ByRef FZ50ArrayList As ArrayList, ByRef outArray As ArrayList, ByRef indexArray As ArrayList, ByVal startDate As String, ByVal endDate As String) As Boolean
        Throw New NotImplementedException("在庫管理")
    End Function
    Public Function 最終売上原価取得(ByVal idoArrayList As ArrayList) As Single
        Throw New NotImplementedException("在庫管理")
    End Function
    Public Function 入出庫明細売上原価添付(ByRef zaikoArrayList As ArrayList, ByVal keys As Object, ByRef idoArrayList As ArrayList, ByVal idx As Integer) As Boolean
        Throw New NotImplementedException("在庫管理")
    End Function
    Public Function 入出庫明細売上原価取得(ByVal idoArrayList As ArrayList, ByVal k1 As String, ByVal k2 As String, ByVal k3 As Object, ByVal k4 As Object) As Single
        Throw New NotImplementedException("在庫管理")
    End Function
End Module
Partial Public Class frmZaikoMei
    Private Sub toolStripMenuSet(ByVal toolStripName As ToolStrip)
        Throw New NotImplementedException("在庫管理")
    End Sub
End Class
