' Builds a payment voucher monitor sheet in a new Excel workbook through late-bound COM from the
' detail rows passed in. A supplier list read from FT10 supplies supplier names. Rows are written
' from row 4 downward and grouped by consecutive voucher number (FZ50050R). A subtotal line
' follows any voucher that has more than one row. Excel is then shown to the user, and the COM
' reference is released in Finally.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form
#Region "H28.10.12(金) Excel出力の修正"

    ''' <summary>
    ''' Returns True once the sheet has been filled and Excel made visible; any exception is
    ''' rethrown after the Finally block releases the Excel reference.
    ''' </summary>
    Private Function harExcel(ByRef FZ50ArrayList As ArrayList) As Boolean
        Dim ErrResume As Object
        Dim objExcel As Object
        Dim objWorkbook As Object
        Dim objSheet As Object
        Dim SheetName As String
        Dim fSpName As String
        Dim LineCount As Integer
        Dim j As Long
        Dim objRange As Object
        ' Voucher number of the group being accumulated; 0 means no group has started yet.
        Dim RngFZ30500R As Long
        Dim SbtFlg As Boolean
        Dim cnt As Long
        Dim gSpName As String
        ' gSKEI is the running amount total for the current voucher, and gCount is its number of
        ' rows.
        Dim gSKEI As Long
        Dim gCount As Integer
        Dim A1 As Object
        Dim A2 As Object
        Dim w_Str As String

        Dim lSpCD As Long
        Dim ctlName As Long

        ''仕入先コードリスト
        Dim objSpArrayList As New ArrayList
        Dim FT10ArrayList As New ArrayList
        Dim UCellRow As Long
        Dim UCellMinRow As Long
        Dim UCellMaxRow As Long           'Rangeの最終行
        Dim UNextRow As Long              '次行CursorMoveまで２行目に戻る

        Dim i As Long
        ctlName = 0
        i = 0
        RngFZ30500R = 0
        gSKEI = 0
        lSpCD = 0
        cnt = 0
        gCount = 0

        Dim sql As String = Nothing
        objExcel = Nothing

        Try
            '仕入先取得
            sql = "select * from FT10 where FT10010 = '1'"
            sql = sql & " order by FT10020"
            ' objSpArrayList ends up parallel to FT10ArrayList, so an index found in the code list
            ' also selects the matching FT10 record.
            If FETCHCLS.fetchFT10(sql, FT10ArrayList) = True Then

                For i = 0 To FT10ArrayList.Count - 1
                    objSpArrayList.Add(FT10ArrayList(i).FT10020R)      'Ｎｏ．１に該当する仕入先コード
                Next i
            End If

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            objExcel = CreateObject("Excel.Application")
            With objExcel
                ' 新しいブックを開く
                .Workbooks.Add()

                ' Relies on a newly added workbook containing a sheet named Sheet1.
                objSheet = .Worksheets("Sheet1")
                objSheet.Select()

                ''用紙設定
                If harFormat(.Worksheets("Sheet1")) = False Then
                    ' If the layout cannot be applied, the error is reported and the sheet is left
                    ' without data.
                    Call errProc("frmNpShiire-harExcel", "ｼｰﾄ定義に失敗しました。")
                Else

                    'タイトル/日付/会社名
                    objSheet.Cells(1, 1).Value = cmbNen.Text & "年" & cmbMonth.Text & "月" & cmbDay.Text & "日～" & cmbtoDay.Text & "日迄"
                    objSheet.Cells(2, 1).Value = Date.Today & "作成"

                    'タイトル
                    objRange = objSheet.Range(objSheet.Cells(1, 2), objSheet.Cells(1, 6))
                    objRange.MergeCells = True
                    objRange.HorizontalAlignment = xlCenter   ' 中央寄せ
                    ' Drops the range reference before the next range is taken.
                    objRange = Nothing
                    objSheet.Cells(1, 2).Value = "支払伝票モニタ"

                    ''明細行-------------------------------------------------------------
                    'ヘッダー
                    objRange = objSheet.Range(objSheet.Cells(3, 1), objSheet.Cells(3, 11))
                    objRange.HorizontalAlignment = xlCenter ' 中央寄せ
                    objRange.Borders(xlEdgeTop).LineStyle = xlContinuous
                    objRange.Borders(xlEdgeBottom).LineStyle = xlContinuous
                    objRange = Nothing

                    objSheet.Cells(3, 1).Value = "伝票日付"
                    objSheet.Cells(3, 2).Value = "コード"
                    objSheet.Cells(3, 3).Value = "仕入先"
                    objSheet.Cells(3, 4).Value = "伝票No"
                    objSheet.Cells(3, 5).Value = "行"
                    objSheet.Cells(3, 6).Value = "区分"
                    objSheet.Cells(3, 7).Value = "備考"
                    objSheet.Cells(3, 8).Value = "金額"
                    objSheet.Cells(3, 9).Value = "手形期日"
                    objSheet.Cells(3, 10).Value = "手形No"
                    objSheet.Cells(3, 11).Value = "銀行名"

                    ' Data starts directly below the header row 3; cnt is the next free sheet row
                    ' and also advances past subtotal lines.
                    cnt = 4
                    For i = 0 To FZ50ArrayList.Count - 1
                        ''Rangeを取得
                        If RngFZ30500R <> FZ50ArrayList(i).FZ50050R Then
                            If RngFZ30500R = 0 Then
                                RngFZ30500R = FZ50ArrayList(i).FZ50050R
                            Else
                                ' A voucher with a single row gets no subtotal line, because its
                                ' amount is already on that row.
                                If gCount > 1 Then
                                    '仕入伝票No計
                                    objSheet.Cells(cnt, 7).Value = "(伝票No" & RngFZ30500R & "計"
                                    objSheet.Cells(cnt, 8).Value = Format(gSKEI, "###,##0")
                                    objSheet.Cells(cnt, 9).Value = ")"
                                    cnt = cnt + 1
                                End If

                                RngFZ30500R = FZ50ArrayList(i).FZ50050R
                                gSKEI = 0
                                gCount = 0
                            End If
                        End If

                        If FZ50ArrayList(i).FZ50060R = 1 Then
                            objSheet.Cells(cnt, 1).Value = FZ50ArrayList(i).FZ50030R

                            ' Text format is set before the value so the code keeps its exact
                            ' characters, such as leading zeros.
                            objSheet.Cells(cnt, 2).NumberFormat = "@"
                            objSheet.Cells(cnt, 2).Value = FZ50ArrayList(i).FZ50070R

                            ' ArrayList.IndexOf compares with Equals, so a name is found only when
                            ' FZ50070R matches FT10020R in both type and value; otherwise column 3
                            ' stays blank.
                            ctlName = objSpArrayList.IndexOf(FZ50ArrayList(i).FZ50070R)
                            If ctlName <> -1 Then
                                objSheet.Cells(cnt, 3).Value = FT10ArrayList(ctlName).FT10030R
                            End If

                            objSheet.Cells(cnt, 4).Value = FZ50ArrayList(i).FZ50050R
                        End If

                        objSheet.Cells(cnt, 5).Value = FZ50ArrayList(i).FZ50060R
                        objSheet.Cells(cnt, 6).Value = COMMONMDL.hName(FZ50ArrayList(i).FZ50020R)
                        objSheet.Cells(cnt, 7).Value = FZ50ArrayList(i).FZ50230R
                        ' Format returns a string, so amounts land in the cell as comma-grouped
                        ' text rather than numbers.
                        objSheet.Cells(cnt, 8).Value = Format(FZ50ArrayList(i).FZ50200R, "###,##0")

                        gSKEI = gSKEI + FZ50ArrayList(i).FZ50200R

                        ' Only category "5" rows fill the three columns under the 手形期日, 手形No and
                        ' 銀行名 headers.
                        If FZ50ArrayList(i).FZ50020R = "5" Then
                            objSheet.Cells(cnt, 9).Value = FZ50ArrayList(i).FZ50240R
                            objSheet.Cells(cnt, 10).Value = FZ50ArrayList(i).FZ50120R
                            objSheet.Cells(cnt, 11).Value = FZ50ArrayList(i).FZ50140R
                        End If

                        cnt = cnt + 1

                        gCount = gCount + 1

                        ''ＢＡＲ表示
                        Call barDisp("支払伝票モニタ", i, FZ50ArrayList.Count, Nothing)
                    Next i

                    ' Flushes the subtotal for the last voucher, which no following row triggers.
                    If gCount > 1 Then
                        '仕入伝票No計
                        objSheet.Cells(cnt, 7).Value = "(伝票No" & RngFZ30500R & "計"
                        objSheet.Cells(cnt, 8).Value = Format(gSKEI, "###,##0")
                        objSheet.Cells(cnt, 9).Value = ")"
                    End If

                    ''枠線印刷
                    If printSetup(.Worksheets("Sheet1"), "$1:$3", 0, 0) = False Then
                        Call errProc("frmNpShiire-harExcel", "ﾍﾟｰｼﾞ設定に失敗しました。")
                    End If

                    'フォントサイズ
                    objSheet.UsedRange.Font.Size = 10

                    objSheet.Cells(4, 1).Select()
                    ' エクセル表示
                    Call barDisp(Nothing, 0, 0, "支払伝票モニタ")
                End If
            End With

            objSheet = Nothing

            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' Excel is shown before the reference is released, so the workbook stays open for the
            ' user after this method ends.
            objExcel.Visible = True

            harExcel = True
        Catch ex As Exception
            Throw
        Finally
            If objExcel IsNot Nothing Then
                ' Releasing the COM object and forcing a collection lets the Excel process detach
                ' from this application once the user closes it.
                Marshal.ReleaseComObject(objExcel)
            End If
            objExcel = Nothing
            GC.Collect()
        End Try
    End Function


#End Region
End Class
