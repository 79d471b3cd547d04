' Builds a stock-count sheet in a new Excel workbook through late-bound COM and then leaves Excel
' visible. Sheet formatting, header and page setup are delegated to other methods on the same
' worksheet. Each FZ60 record whose FZ60020R is found among zaikoArrayList codes becomes one row
' from row 4 down, with names looked up by index. In count-sheet mode (opTana) a manual page break
' starts each new FZ60040R group; otherwise a total row follows. On failure Excel is quit, and the
' COM reference is released in every case.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Collections
Imports System.Runtime.InteropServices

Partial Public Class frmTana
	Inherits System.Windows.Forms.Form

	'=========================================================
	'機能      :棚卸記入表をExcelで作成し表示する。
	'
	'返り値    :True-成功,False-失敗
	'========================================================
	Private Function 棚卸記入表Excel() As Boolean
		
		Dim ObjEXC As Object
		Dim kensu As Integer
		Dim ix As Integer
		Dim newCode As Integer
		Dim aidx As Long
		Dim kikakuIdx As Long
		Dim maisu As Long
		Dim row_t As Long
		Dim MidasiFZ60020R As String
		Dim kosuTotal As Long
		
		ObjEXC = New Object
		MidasiFZ60020R = Nothing
		kensu = 0
		newCode = 0
		maisu = 0
		kosuTotal = 0
		
		Try
			
			Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			
			'Excelオブジェクト
			ObjEXC = CreateObject("Excel.Application")
			
			With ObjEXC
				'ブック追加
				.Workbooks.Add()
				
				'定義シート選択
				With .Worksheets("Sheet1")
					.Select()
					
					'定義シートフォーマット設定
					If 棚卸記入表sheetFormat(ObjEXC.Worksheets("Sheet1")) = False Then
						errProc("frmTana-棚卸記入表Excel", "ｼｰﾄの定義に失敗しました。")
					Else
						'見出し設定
						If 棚卸記入表ヘッダーFunc(ObjEXC.Worksheets("Sheet1")) = False Then
							errProc("frmTana-棚卸記入表Excel", "見出し作成に失敗しました。")
						Else
							
							Dim aZaiArray As ArrayList
							aZaiArray = New ArrayList
							row_t = 0
							' Codes are copied in order, so an IndexOf result here is also the
							' index into zaikoArrayList; with duplicate codes the first match
							' wins.
							For row_t = 0 To zaikoArrayList.Count - 1
								aZaiArray.Add(zaikoArrayList.Item(row_t).zaiCode)
							Next row_t
							
							Dim aS40Array As ArrayList
							aS40Array = New ArrayList
							' Same parallel-index scheme for FS40 records, used to look up
							' FS40020R by FZ60030R.
							For row_t = 0 To FS40ArrayList.Count - 1
								aS40Array.Add(FS40ArrayList.Item(row_t).FS40010R)
							Next 
							
							'出力項目(在庫用)
							maisu = 3
							'出力位置用
							For ix = 0 To FZ60ArrayList.Count - 1
								
								aidx = aZaiArray.IndexOf(FZ60ArrayList(ix).FZ60020R)
								
								If aidx <> -1 Then
									
									If opTana.Checked = True Then
										' Comparing a String to Nothing with = is also true for an
										' empty string, so an empty FZ60040R counts as no group
										' seen yet.
										If MidasiFZ60020R = Nothing Then
											MidasiFZ60020R = FZ60ArrayList(ix).FZ60040R
										ElseIf MidasiFZ60020R <> FZ60ArrayList(ix).FZ60040R Then 
											
											'---- 2005.02.04 ----
											.Rows(maisu + 1).PageBreak = xlPageBreakManual
											'--------------------
											
											MidasiFZ60020R = FZ60ArrayList(ix).FZ60040R
										End If
									End If
									
									'行数
									maisu = maisu + 1
									
									'商品コード()
									.Cells(maisu, 1).NumberFormat = "@"
									.Cells(maisu, 1).Value = FZ60ArrayList(ix).FZ60020R
									'商品名(11桁)
									.Cells(maisu, 2).Value = zaikoArrayList(aidx).zaiName
									'規格スイッチ区分
									kikakuIdx = aS40Array.IndexOf(FZ60ArrayList(ix).FZ60030R)
									.Cells(maisu, 3).NumberFormat = "@"
									If kikakuIdx <> -1 Then
										' The code is padded to three characters before the
										' description is appended, so "A" becomes "A  " followed
										' by FS40020R.
										.Cells(maisu, 3).Value = FZ60ArrayList(ix).FZ60030R.PadRight(3) & FS40ArrayList(kikakuIdx).FS40020R
									Else
										.Cells(maisu, 3).Value = FZ60ArrayList(ix).FZ60030R.PadRight(3)
									End If
									.Cells(maisu, 4).NumberFormat = "@"
									.Cells(maisu, 4).Value = FZ60ArrayList(ix).FZ60040R
									'数(7数)
									.Cells(maisu, 5).Value = Format(FZ60ArrayList(ix).FZ60090R, "#,##0")
									'単位
									.Cells(maisu, 6).Value = Format(FZ60ArrayList(ix).FZ60050R, editSu(0))
									'入目
									.Cells(maisu, 7).Value = Format(FZ60ArrayList(ix).FZ60060R, "#####0.00")
									'計(9数)
									Dim kei As Long
									' The cmpDec result is stored in a Long and added to the
									' running total.
									kei = cmpDec(CSng(FZ60ArrayList(ix).FZ60050R), CSng(FZ60ArrayList(ix).FZ60060R))
									.Cells(maisu, 8).Value = Format(kei, "#,###")
									kosuTotal = kosuTotal + kei
								End If 
								barDisp("棚卸記入表", ix, FZ60ArrayList.Count)
							Next ix
							
							' The total goes directly below the last data row; with no matching
							' records maisu stays 3 and it lands on row 4.
							If opTana.Checked = False Then
								'合計行
								.Cells(maisu + 1, 2).Value = "□□　合計　□□"
								.Cells(maisu + 1, 8).Value = Format(kosuTotal, "#,###")
							End If
							
							'ページ設定
							If printSetup(ObjEXC.Worksheets("Sheet1"), "$1:$3") = False Then
								errProc("frmTana-棚卸記入表Excel", "ﾍﾟｰｼﾞ設定に失敗しました。")
							End If
							
							'表示フォントを指定の形式に整える(指定ポイント数 10ptに設定)
							With .UsedRange
								.Font.Size = 10
							End With
							
							'頭に戻す
							.Cells(3, 1).Select()
							
							' Called with an empty caption and zero counts once the loop is done.
							Call barDisp(vbNullString, 0, 0, "棚卸記入表")
						End If
					End If
					
				End With
				Cursor.Current = System.Windows.Forms.Cursors.Default
				
				.Visible = True
				
			End With
			
			棚卸記入表Excel = True
			
		Catch ex As Exception
			' Quitting here stops a hidden Excel instance from staying open after the exception is
			' rethrown.
			If ObjEXC IsNot Nothing AndAlso Marshal.IsComObject(ObjEXC) Then
				Try
					ObjEXC.DisplayAlerts = False
					ObjEXC.Quit()
				Catch
				End Try
			End If
			Throw
		Finally
			
			' Runs on success as well; Excel stays open then because it was made visible and not
			' quit.
			If ObjEXC IsNot Nothing AndAlso Marshal.IsComObject(ObjEXC) Then
				Marshal.ReleaseComObject(ObjEXC)
			End If
			ObjEXC = Nothing
			' Forces collection so that intermediate COM objects created by late-bound calls are
			' also released.
			System.GC.Collect()
			
		End Try
	End Function
End Class
