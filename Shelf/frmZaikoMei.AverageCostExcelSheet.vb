' Sets fixed widths for worksheet columns A through L on a spreadsheet object passed in by the
' caller.
Partial Public Class frmZaikoMei
    Inherits System.Windows.Forms.Form

#Region "旧Excel出力関連 for 85i.lst"


    ''' <summary>
    ''' The sheet is typed Object, so each Columns call is late-bound; the result is only ever True,
    ''' since any failure is rethrown.
    ''' </summary>
    Private Function sheetDefine_Ido(ByVal wsName As Object) As Boolean

        Try
            With wsName
                .Columns("A").ColumnWidth = 9
                .Columns("B").ColumnWidth = 9
                .Columns("C").ColumnWidth = 4
                .Columns("D").ColumnWidth = 30
                .Columns("E").ColumnWidth = 6
                .Columns("F").ColumnWidth = 10
                .Columns("G").ColumnWidth = 10
                .Columns("H").ColumnWidth = 6
                .Columns("I").ColumnWidth = 10
                .Columns("J").ColumnWidth = 10
                .Columns("K").ColumnWidth = 10
                .Columns("L").ColumnWidth = 20
            End With
            Return True
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace for the caller.
            Throw
        End Try

    End Function

#End Region

End Class
