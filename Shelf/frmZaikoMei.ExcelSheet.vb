' Sets fixed widths for columns A to H of a worksheet passed in as an untyped object, so with
' Option Strict Off each member call is resolved late at run time.
Option Strict Off
Option Explicit On

Partial Public Class frmZaikoMei
	Inherits System.Windows.Forms.Form
	
	#Region " »[ブック設定処理 ]"
	
	'********************************************************************************
	'機能       : ワークシート設定処理
	'
	'返り値     : 正常時     True
	'
	'機能説明   : Excelファイルのワークシートに書式等の設定を行う
	'
	'備考       :
	'********************************************************************************
	Private Function sheetDefine(ByVal wsName As Object) As Boolean
		
		Try
			
			'列幅
			With wsName
				' ColumnWidth is measured in characters of the workbook's standard font, not in
				' pixels.
				.Columns("A").ColumnWidth = 9  '品名
				.Columns("B").ColumnWidth = 9  '品番
				.Columns("C").ColumnWidth = 4  '色
				.Columns("D").ColumnWidth = 30.5  '客先品番
				.Columns("E").ColumnWidth = 11  '出荷枚数
				.Columns("F").ColumnWidth = 11  '単位
				.Columns("G").ColumnWidth = 11  '記号
				.Columns("H").ColumnWidth = 30  '客先名
			End With
			
			Return True
			
		Catch ex As Exception
			
			' Rethrowing keeps the original stack trace, so the function never returns False:
			' callers get True or an exception.
			Throw
			
		End Try
		
	End Function
	
	#End Region
End Class
