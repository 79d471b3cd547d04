' Builds a purchase daily report in a new Excel workbook from a list of view rows, with
' classification names looked up from FT10 master rows. FT10 rows where FT10010 is '1' are loaded
' first, and their codes are held in a parallel list for lookup. Excel is then started through
' late-bound COM and the sheet is formatted. The heading, one row per qualifying entry, a totals
' row and the page setup are written in that order. Excel is left visible, and the Finally block
' releases the COM reference.
Option Strict Off
Option Explicit On

Imports System.math

Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form

    '機能      : ｴｸｾﾙ出力
    '返り値    : 成功=True,失敗=False
    '項目      : ARG1 - npView  :ﾃﾞｰﾀ
    Private Function NpShiExcel(ByRef npView As ArrayList) As Boolean

        ' Starting as a plain Object keeps IsComObject false in Finally if the code fails before
        ' CreateObject.
        Dim xlcel As Object = New Object
        Dim i As Integer = 0
        Dim fCache As ArrayList
        ' Holds each FT10020R code at the same index as its record in fCache, so an IndexOf result
        ' here can index fCache directly.
        Dim titleCache As ArrayList
        Dim titleDai As Long
        Dim sum1 As Long
        Dim sum2 As Long
        Dim work1 As Single
        Dim work2 As Single
        Dim goukeiCol As Integer

        Dim xlsht As Object
        Dim xlrng As Object

        Dim strSql As String

        fCache = New ArrayList
        titleCache = New ArrayList

        titleDai = 0
        sum1 = 0
        sum2 = 0
        work1 = 0
        work2 = 0
        goukeiCol = 0

        Try
            strSql = "select * from FT10 where FT10010 = '1'"
            strSql = strSql & " order by FT10020"

            ' If the fetch fails, both lists stay empty, every lookup returns -1 and column 2
            ' stays blank.
            If FETCHCLS.fetchFT10(strSql, fCache) = True Then
                For i = 0 To fCache.Count - 1
                    titleCache.Add(fCache.Item(i).FT10020R)
                Next i
            End If

            'マウスポインタを砂時計にする
            Cursor.Current = Cursors.WaitCursor

            'エクセル起動
            xlcel = CreateObject("Excel.Application")

            With xlcel
                .Workbooks.Add() '　---ブック追加 //////////////////////////////////////////

                xlsht = .Worksheets("Sheet1")
                xlsht.Select() '"Sheet1"を選択(ｱｸﾃｨﾌﾞ化)   

                ' On failure the data is skipped via EndSub, but Excel is still shown and the
                ' function still returns True.
                If NpShiFormat(xlcel.Worksheets("Sheet1")) = False Then
                    Call errProc("frmNpShiire-NpShiExcel", "ｼｰﾄ定義に失敗しました。")
                    GoTo EndSub
                End If

                '見出し
                xlsht.Cells(1, 1).Value = cmbNen.Text & "年" & cmbMonth.Text & "月" & cmbDay.Text & "日～" & cmbtoDay.Text & "日迄"
                xlsht.Cells(2, 1).Value = Today & "作成"
                xlsht.Cells(1, 2).Value = "仕入日報"
                xlrng = xlsht.Range(xlsht.Cells(1, 2), _
                        xlsht.Cells(1, 3))
                xlrng.MergeCells = True
                xlrng.HorizontalAlignment = xlCenter
                xlrng = Nothing

                xlsht.Cells(3, 1).Value = "コード"
                xlsht.Cells(3, 2).Value = "分類名"
                xlsht.Cells(3, 3).Value = "日報"
                xlsht.Cells(3, 4).Value = "月報"


                xlrng = xlsht.Range(xlsht.Cells(3, 1), _
                                    xlsht.Cells(3, 4))
                xlrng.HorizontalAlignment = xlCenter
                xlrng.Borders(xlEdgeTop).LineStyle = xlContinuous
                xlrng.Borders(xlEdgeBottom).LineStyle = xlContinuous

                xlrng = Nothing

                'ﾃﾞｰﾀ出力
                goukeiCol = 4
                ''アクティブセル移動用
                For i = 0 To npView.Count - 1
                    ' Entries with a zero monthly amount are neither written nor counted in the
                    ' totals, even if their daily amount is nonzero.
                    If npView.Item(i).viewCode <> Nothing _
                      AndAlso npView.Item(i).viewmKin <> 0 Then

                        ' Text format keeps leading zeros in codes.
                        xlsht.Cells(goukeiCol, 1).NumberFormat = "@"
                        xlsht.Cells(goukeiCol, 1).Value = npView.Item(i).viewCode
                        titleDai = titleCache.IndexOf(npView.Item(i).viewCode)
                        If titleDai <> -1 Then
                            xlsht.Cells(goukeiCol, 2).Value = fCache(titleDai).FT10030R
                        End If
                        xlsht.Cells(goukeiCol, 3).Value = Format(npView.Item(i).viewdKin, "###,##0")
                        xlsht.Cells(goukeiCol, 4).Value = Format(npView.Item(i).viewmKin, "###,##0")
                        ' Steps two rows, so there is a blank row between entries: three entries
                        ' go to rows 4, 6 and 8, and the totals land on row 10.
                        goukeiCol += 2

                        sum1 += npView.Item(i).viewdKin
                        sum2 += npView.Item(i).viewmKin

                    End If
                    ' Progress is updated for every entry, including skipped ones.
                    Call barDisp("仕入日報", i, npView.Count - 1)
                Next i

                '合計行
                xlsht.Range(xlsht.Cells(goukeiCol, 2), _
                        xlsht.Cells(goukeiCol, 2)).HorizontalAlignment = xlCenter
                xlsht.Range(xlsht.Cells(goukeiCol, 1), _
                        xlsht.Cells(goukeiCol, 4)).Borders(xlEdgeTop).LineStyle = xlContinuous

                xlsht.Cells(goukeiCol, 2).Value = "◆◇　合計　◇◆"
                ' With "###,##0", 1234567 becomes "1,234,567" and 0 becomes "0".
                xlsht.Cells(goukeiCol, 3).Value = Format(sum1, "###,##0")
                xlsht.Cells(goukeiCol, 4).Value = Format(sum2, "###,##0")

                xlsht.Range(xlsht.Cells(goukeiCol, 1), _
                            xlsht.Cells(goukeiCol, 4)).Borders(xlEdgeBottom).LineStyle = xlContinuous

                'プリントタイトル行
                If printSetup(xlcel.Worksheets("Sheet1"), "$1:$3", 0.0, 0.0) = False Then
                    ' A page setup failure is only reported, and the sheet is still finished and
                    ' shown.
                    Call errProc("frmNpShiire-NyuBunExcel", "ﾍﾟｰｼﾞ設定に失敗しました。")
                End If

                xlsht.UsedRange.Font.Size = 10
                xlsht.Cells(4, 1).Select()
                Call barDisp(, 0, 0, "仕入日報")
' Both the normal path and the format-failure path arrive here.
EndSub:
                'UPGRADE_NOTE: ｵﾌﾞｼﾞｪｸﾄ xlsht をﾒﾓﾘから解放できませんでした。
                xlsht = Nothing
                'マウスポインタを元に戻す
                Cursor.Current = Cursors.Default
                '終了
                .Visible = True
            End With
            NpShiExcel = True
            Exit Function

        Catch ex As System.Exception
            ' Rethrows after Finally releases Excel, so callers see exceptions instead of a False
            ' result.
            Throw
        Finally
            'COMオブジェクトの解放
            If Runtime.InteropServices.Marshal.IsComObject(xlcel) Then Runtime.InteropServices.Marshal.ReleaseComObject(xlcel)
            xlcel = Nothing
            GC.Collect()
        End Try

    End Function
End Class
