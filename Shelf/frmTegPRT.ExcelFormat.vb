Option Strict Off
Option Explicit On

Partial Public Class frmTegPRT
	Inherits System.Windows.Forms.Form

	'   ----------------------------------------------------------------------------------------------------
	'   Feature　      期日別一覧表
	'   ----------------------------------------------------------------------------------------------------
	Private Function excelFormat(ByVal wsName As Object) As Boolean
		' Widths follow the sort mode: when opDay is checked the wide 26.5 column is D, which
		' holds the customer name, and otherwise it is A.
		Try
			With wsName
				'書式
				If opDay.Checked = True Then
					.Columns("A").ColumnWidth = 9
					.Columns("B").ColumnWidth = 9
					.Columns("C").ColumnWidth = 8.75
					.Columns("D").ColumnWidth = 26.5
				Else
					.Columns("A").ColumnWidth = 26.5
					.Columns("B").ColumnWidth = 9
					.Columns("C").ColumnWidth = 9
					.Columns("D").ColumnWidth = 8.75
				End If
				' Columns E to H hold note number, amount, bank and remarks in both layouts, so
				' their widths do not depend on opDay.
				.Columns("E").ColumnWidth = 10
				.Columns("F").ColumnWidth = 12
				.Columns("G").ColumnWidth = 20
				.Columns("H").ColumnWidth = 20
			End With
			excelFormat = True
		Catch ex As Exception
			' Errors propagate, so False is never returned.
			Throw
		End Try
	End Function
	''' <summary>
	''' Fills rows 1 and 2 of the sheet: a title and creation date in row 1, and eight headings in
	''' row 2.
	''' </summary>
	Private Function dayHeader(ByVal wsName As Object) As Boolean
		Dim mHead As String = Nothing

		Try
			With wsName
				' Tab 0 titles the sheet as unsettled; any other tab as settled.
				If tgTab.SelectedIndex = 0 Then
					mHead = "未決済"
				Else
					mHead = "決済"
				End If
				' The title is placed in D1 only and centred there.
				With .Range(.Cells(1, 4), .Cells(1, 4))
					.MergeCells = True
					' The header row A2:H2 is centred and underlined.
					.HorizontalAlignment = xlCenter
					.Value = "期日別" & mHead & "手形一覧表"
				End With
				' The date text follows the current culture's format.
				.Cells(1, 1).Value = Today & "作成"
				With .Range(.Cells(2, 1), .Cells(2, 8))
					.HorizontalAlignment = xlCenter
					With .Borders(xlEdgeBottom)
						.LineStyle = xlContinuous
					End With
				End With
				' Headings are written in due-date order, matching the widths excelFormat gives
				' when opDay is checked, so the two must change together.
				.Cells(2, 1).Value = "手形期日"
				.Cells(2, 2).Value = "振出日"
				.Cells(2, 3).Value = "伝票No"
				.Cells(2, 4).Value = "取引先名"
				.Cells(2, 5).Value = "手形No"
				.Cells(2, 6).Value = "金額"
				.Cells(2, 7).Value = "銀行名"
				.Cells(2, 8).Value = "備考"
			End With
			dayHeader = True
		Catch ex As Exception
			Throw
		End Try
	End Function
End Class
