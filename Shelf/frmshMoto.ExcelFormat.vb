' Sets fixed widths for columns A through O on a worksheet that is passed as an untyped object;
' Option Strict Off permits the late-bound Columns calls.
Option Strict Off
Option Explicit On

Partial Public Class frmshMoto
	Inherits System.Windows.Forms.Form

#Region "格式设置"
	''' <summary>
	''' Returns True on success; any error is rethrown, so False is never returned.
	''' </summary>
	Private Function shMeiFormat(ByVal wsName As Object) As Boolean
		Try
			With wsName
				.Columns("A").ColumnWidth = 9
				.Columns("B").ColumnWidth = 8.75
				.Columns("C").ColumnWidth = 2.5
				.Columns("D").ColumnWidth = 5
				.Columns("E").ColumnWidth = 12
				.Columns("F").ColumnWidth = 35
				.Columns("G").ColumnWidth = 15
				.Columns("H").ColumnWidth = 5
				.Columns("I").ColumnWidth = 6.25
				.Columns("J").ColumnWidth = 7.25
				.Columns("K").ColumnWidth = 10
				.Columns("L").ColumnWidth = 2.25
				.Columns("M").ColumnWidth = 10
				.Columns("N").ColumnWidth = 10
				.Columns("O").ColumnWidth = 12
			End With
			Return True
		Catch ex As Exception
			Throw
		End Try
	End Function
#End Region
End Class
