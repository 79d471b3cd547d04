' Placeholders so that the build compiles: each area issue gives these their job and removes them.
Partial Module COMMONMDL
    Public Function FZ50データ抽出(ByVal code As String, ByRef FZ50ArrayList As ArrayList, ByRef outArray As ArrayList, ByRef indexArray As ArrayList, ByVal startDate As String, ByVal endDate As String) As Boolean
        Throw New NotImplementedException("在庫管理")
    End Function
    Public Function 伝票明細再編成(ByRef FZ50ArrayList As ArrayList, ByRef outArray As ArrayList) As Boolean
        Throw New NotImplementedException("支払・元帳")
    End Function
    Public Function xyLafFormat(ByVal ws As Object) As Boolean
        Throw New NotImplementedException("商品管理")
    End Function
    Public Function fromToEnd(ByVal inpDate As String, ByRef ftoDay As fromToDate, ByVal sw As Boolean) As Boolean
        Throw New NotImplementedException("商品管理")
    End Function
    Public Function dateNyu(ByVal nen As String, ByVal month As String, ByVal yaku As String) As String
        Throw New NotImplementedException("支払")
    End Function
    Public Function 元帳startEnd(ByVal nen As String, ByVal month As String, ByVal toNen As String, ByVal toMonth As String, ByRef ftoDay As fromToDate) As Boolean
        Throw New NotImplementedException("元帳")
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
Partial Public Class frmInpDen
    Private Function intSet() As Boolean
        Throw New NotImplementedException("伝票入力")
    End Function
End Class
Partial Public Class frmMT10
    Private Function hData(ByVal code As String) As String
        Throw New NotImplementedException("取引先設定")
    End Function
    Private Function sightName(ByVal code As String) As String
        Throw New NotImplementedException("取引先設定")
    End Function
End Class
Partial Public Class frmShiharai
    Private Function shimeHarDataEdit(ByRef FT10ArrayList As ArrayList) As Boolean
        Throw New NotImplementedException("支払")
    End Function
End Class
Partial Public Class frmshMoto
    Private Function FZ50Edit(ByRef listAfter As ArrayList, ByVal zeiKub As String, ByRef strul() As Long) As Boolean
        Throw New NotImplementedException("元帳")
    End Function
End Class
Partial Public Class frmZaikoMei
    Private Sub toolStripMenuSet(ByVal toolStripName As ToolStrip)
        Throw New NotImplementedException("在庫管理")
    End Sub
End Class
Public Class frmDenSearch
    Inherits Form
End Class
Public Class frmTegINP
    Inherits Form
End Class
Public Class frmMTBANK
    Inherits Form
End Class
