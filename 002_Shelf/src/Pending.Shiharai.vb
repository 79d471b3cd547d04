' Placeholders so that the build compiles: the payments (支払) issue gives these their job and removes this file.
Partial Module COMMONMDL
    Public Function 伝票明細再編成(ByRef FZ50ArrayList As ArrayList, ByRef outArray As ArrayList) As Boolean
        Throw New NotImplementedException("支払・元帳")
    End Function
    Public Function dateNyu(ByVal nen As String, ByVal month As String, ByVal yaku As String) As String
        Throw New NotImplementedException("支払")
    End Function
End Module
Partial Public Class frmShiharai
    Private Function shimeHarDataEdit(ByRef FT10ArrayList As ArrayList) As Boolean
        Throw New NotImplementedException("支払")
    End Function
End Class
Public Class frmTegINP
    Inherits Form
End Class
Public Class frmMTBANK
    Inherits Form
End Class
