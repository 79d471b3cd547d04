' Placeholders so that the build compiles: the slip entry (伝票入力) issue gives these their job and removes this file.
Partial Public Class frmInpDen
    Private Function intSet() As Boolean
        Throw New NotImplementedException("伝票入力")
    End Function
End Class
Public Class frmDenSearch
    Inherits Form
End Class
