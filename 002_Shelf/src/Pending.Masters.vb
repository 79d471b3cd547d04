' Placeholders so that the build compiles: the masters (台帳管理) issue gives these their job and removes this file.
Partial Public Class frmMT10
    Private Function hData(ByVal code As String) As String
        Throw New NotImplementedException("取引先設定")
    End Function
    Private Function sightName(ByVal code As String) As String
        Throw New NotImplementedException("取引先設定")
    End Function
End Class
