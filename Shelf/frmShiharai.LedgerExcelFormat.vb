' Two form helpers: one decides from two amounts whether printing is needed, the other sets fixed
' widths on columns A through O of a late-bound worksheet object, which Option Strict Off permits.
Option Strict Off
Option Explicit On
Partial Public Class frmShiharai
	Inherits System.Windows.Forms.Form

	Private Function printCheck(ByVal lngShKin As Long, ByVal lngHarKin As Long) As Boolean
		Try
			' Only both amounts being zero gives False; for example, 0 and 500 still gives True.
			If lngShKin = 0 And lngHarKin = 0 Then
				printCheck = False
			Else
				printCheck = True
			End If
		Catch ex As Exception
		End Try
	End Function
	
	Private Function harMeiFormat(ByVal wsName As Object) As Boolean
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
			
			' Reached only after every width is set; any failure is rethrown, so callers never see
			' False.
			harMeiFormat = True
		Catch ex As Exception
			Throw
		End Try
	End Function
End Class
