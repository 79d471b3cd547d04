' Sets fixed column widths on a worksheet passed in as a late-bound Object, with one function per
' sheet layout. Each function reaches the worksheet's Columns collection through late binding,
' which compiles only because Option Strict is Off here, and returns True once every listed width
' is applied. Errors are not handled locally; each Catch rethrows so the caller sees the failure.
' The functions share no state, so they can be called in any order and repeated on the same sheet.
Option Strict Off
Option Explicit On 
Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only columns A to F are sized; any column past F keeps whatever width the sheet already had.
    ''' </summary>
    Private Function gkFormat(ByVal wsName As Object) As Boolean
        'フォーマット（業者渡し）

        Try
            With wsName
                .Columns("A").ColumnWidth = 9
                .Columns("B").ColumnWidth = 8.88
                .Columns("C").ColumnWidth = 8.88
                .Columns("D").ColumnWidth = 8.25
                .Columns("E").ColumnWidth = 8.88
                .Columns("F").ColumnWidth = 8.88
            End With

            ' Reaching this line means every width was applied; no path returns False, because a
            ' failure leaves through the rethrow instead.
            Return True

        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace, unlike
            ' Throw ex.
            Throw
        End Try

    End Function

    Private Function shiFormat(ByVal wsName As Object) As Boolean
        'フォーマット（詳細）

        Try
            With wsName
                .Columns("A").ColumnWidth = 11
                .Columns("B").ColumnWidth = 10
                .Columns("C").ColumnWidth = 20
                .Columns("D").ColumnWidth = 5
                .Columns("E").ColumnWidth = 6.88
                .Columns("F").ColumnWidth = 2.75
                .Columns("G").ColumnWidth = 5
                .Columns("H").ColumnWidth = 12
                ' Column I, at 35, is the widest in this layout, and F, at 2.75, is the narrowest.
                .Columns("I").ColumnWidth = 35
                .Columns("J").ColumnWidth = 4.63
                .Columns("K").ColumnWidth = 6
                .Columns("L").ColumnWidth = 7.75
                .Columns("M").ColumnWidth = 8.63
                .Columns("N").ColumnWidth = 4.63
                .Columns("O").ColumnWidth = 4.75

            End With

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function harFormat(ByVal wsName As Object) As Boolean
        'フォーマット（パネルのみ）

        Try
            With wsName
                .Columns("A").ColumnWidth = 11
                .Columns("B").ColumnWidth = 9.75
                .Columns("C").ColumnWidth = 20
                .Columns("D").ColumnWidth = 6.88
                .Columns("E").ColumnWidth = 2.75
                .Columns("F").ColumnWidth = 5
                ' Column G, at 24.63, is the widest column in this layout.
                .Columns("G").ColumnWidth = 24.63
                .Columns("H").ColumnWidth = 9.38
                .Columns("I").ColumnWidth = 8.38
                .Columns("J").ColumnWidth = 8.25
                .Columns("K").ColumnWidth = 13

            End With

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function syuFormat(ByVal wsName As Object) As Boolean
        'フォーマット（集約）

        Try
            With wsName
                .Columns("A").ColumnWidth = 12
                .Columns("B").ColumnWidth = 6.88
                .Columns("C").ColumnWidth = 2.75
                .Columns("D").ColumnWidth = 12
                ' Columns E and K are both 30 wide in this layout.
                .Columns("E").ColumnWidth = 30
                .Columns("F").ColumnWidth = 12
                .Columns("G").ColumnWidth = 4.63
                .Columns("H").ColumnWidth = 5.63
                .Columns("I").ColumnWidth = 8
                .Columns("J").ColumnWidth = 20
                .Columns("K").ColumnWidth = 30
            End With

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' This gives A to D the same widths (9, 20, 10, 10) as NpSyShiFormat, but the two are
    ''' separate, so editing one does not change the other.
    ''' </summary>
    Private Function NpShiFormat(ByVal wsName As Object) As Boolean
        'フォーマット（NP）

        Try
            With wsName
                .Columns("A").ColumnWidth = 9
                .Columns("B").ColumnWidth = 20
                .Columns("C").ColumnWidth = 10
                .Columns("D").ColumnWidth = 10
            End With

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function
    Private Function NpSyShiFormat(ByVal wsName As Object) As Boolean
        'フォーマット（Np集約）

        Try
            With wsName
                .Columns("A").ColumnWidth = 9
                .Columns("B").ColumnWidth = 20
                .Columns("C").ColumnWidth = 10
                .Columns("D").ColumnWidth = 10
            End With

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function
End Class
