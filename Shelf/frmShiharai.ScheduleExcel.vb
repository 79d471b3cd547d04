' Builds a payment schedule in a late-bound Excel workbook, fills the closing-day combo from table
' FS42, and composes the selected date from the year, month and day combos. It also reorders a
' record list by a date key and routes print-page events to one of three print routines. harSort
' and harExcel both compute the key with dateNyu from cmbNen, cmbMonth and each record's kaiYaku,
' so after sorting, rows ascend by column 8. Option Strict Off is what lets members of xlApp and
' of the ArrayList items be called without casts.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb


Partial Public Class frmShiharai
    Inherits System.Windows.Forms.Form

    '//テーブル定義



    Private Function harExcel(ByRef FS10ArrayList As ArrayList) As Boolean

        ' A plain Object is not a COM object, so if CreateObject fails the Finally block skips
        ' ReleaseComObject.
        Dim xlApp As Object = New Object
        Dim i As Integer = 0
        Dim r As Long = 0                       'Row
        Dim lZan As Long = 0                    '残高

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            xlApp = CreateObject("Excel.Application")

            With xlApp
                'ﾌﾞｯｸの追加
                .Workbooks.Add()

                '最初はsheet1を表示する
                With .Worksheets("Sheet1")
                    .Select()

                    'ｼｰﾄの定義
                    If harFormat(xlApp.Worksheets("Sheet1")) = False Then
                        errProc("frmShiharai-harExcel", "ｼｰﾄ定義に失敗しました。")
                    Else

                        '見出しの作成
                        If harHeader(xlApp.Worksheets("Sheet1")) = False Then
                            errProc("frmShiharai-harExcel", "見出し作成に失敗しました。")
                        Else
                            ' Data starts at row 3, below the two rows handed to printSetup as
                            ' repeating titles "$1:$2".
                            r = 3
                            For i = 0 To FS10ArrayList.Count - 1
                                ' Records with no kaiName are skipped without using a row, but
                                ' barDisp still runs for them, so progress is measured against the
                                ' full count.
                                If FS10ArrayList(i).kaiName <> Nothing Then
                                    ' Text format keeps a code such as "0012" from being turned
                                    ' into the number 12.
                                    .Cells(r, 1).NumberFormat = "@"
                                    .Cells(r, 1).Value = FS10ArrayList(i).kaiCode
                                    .Cells(r, 2).Value = FS10ArrayList(i).kaiName
                                    .Cells(r, 3).Value = strYaku(FS10ArrayList(i).kaiYaku)
                                    ' The opening balance is the previous balance less payments:
                                    ' kaizZan 50000 and kaiNyu 20000 give "30,000".
                                    .Cells(r, 4).Value = Format(FS10ArrayList(i).kaizZan - FS10ArrayList(i).kaiNyu, "#,##0")
                                    .Cells(r, 5).Value = Format(FS10ArrayList(i).kaiUri, "#,##0")
                                    .Cells(r, 6).Value = Format(FS10ArrayList(i).kaiZei, "#,##0")
                                    .Cells(r, 7).Value = Format(FS10ArrayList(i).kaiUri + FS10ArrayList(i).kaiZei, "#,##0")
                                    ' Rows without a code get no date in column 8.
                                    If FS10ArrayList(i).kaiCode <> Nothing Then
                                        .Cells(r, 8).Value = dateNyu(Me.cmbNen.Text, Me.cmbMonth.Text, FS10ArrayList(i).kaiYaku)
                                    End If
                                    ' The closing balance is the opening balance plus sales and
                                    ' tax: 30000 + 10000 + 1000 gives "41,000", which equals
                                    ' column 4 plus column 7.
                                    lZan = (FS10ArrayList(i).kaizZan - FS10ArrayList(i).kaiNyu) + FS10ArrayList(i).kaiUri + FS10ArrayList(i).kaiZei
                                    .Cells(r, 9).Value = Format(lZan, "#,##0")

                                    r = r + 1
                                End If
                                barDisp("支払予定表", i, FS10ArrayList.Count, Nothing)
                            Next

                            '各ページの最低行まで指定する
                            If printSetup(xlApp.Worksheets("Sheet1"), "$1:$2", 0, 0) = False Then
                                errProc("frmNpShiire-harExcel", "ページ設定に失敗しました。")
                            End If

                            '10ポイントにする
                            .UsedRange.Font.Size = 10
                            .Cells(3, 1).Select()

                            barDisp(Nothing, 0, 0, "支払予定表")
                        End If
                    End If
                End With

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                ' Excel is shown to the user and left running; Finally drops only this reference,
                ' not the workbook.
                .Visible = True
            End With

            harExcel = True

        Catch ex As Exception
            ' Errors go to the caller, and the Finally block still releases xlApp.
            Throw
        Finally
            If System.Runtime.InteropServices.Marshal.IsComObject(xlApp) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            xlApp = Nothing
            System.GC.Collect()
        End Try

    End Function

    Private Function shimeDaySet() As Boolean
        Dim sSQL As String = Nothing                        'ＳＱＬ
        Dim FS42ArrayList As New ArrayList
        Dim i As Integer = 0

        Try
            ' If the fetch fails, the function returns its default of False and the combo stays
            ' unfilled.
            sSQL = "select * from FS42 order by FS42010"
            If FETCHCLS.fetchFS42(sSQL, FS42ArrayList) = False Then
                Exit Function
            End If

            '必要な分だけｺﾝﾎﾞﾎﾞｯｸｽへセット
            For i = 0 To FS42ArrayList.Count - 1
                Me.cmbDay.Items.Add(COMMONMDL.shimeChar(CStr(FS42ArrayList(i).FS42010R)))
            Next

            ' If FS42 has no rows, selecting index 0 raises an exception, which is rethrown.
            Me.cmbDay.SelectedIndex = 0

            shimeDaySet = True

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function selDate() As String
        Dim tmpDate As String = Me.cmbNen.Text & sMark
        tmpDate = tmpDate & Me.cmbMonth.Text & sMark
        ' The day is converted with shimeInt from its display text, and the joined date is passed
        ' through cnvSeireki.
        tmpDate = tmpDate & shimeInt(Me.cmbDay.Text)
        tmpDate = cnvSeireki(tmpDate)
        selDate = tmpDate
    End Function

    Private Function harSort(ByRef FT10ArrayList As ArrayList) As Boolean
        'ﾚｼｰﾄ日付順にｿｰﾄ

        Dim i As Integer = 0
        ' keys grows by one entry per record through ReDim Preserve, so keys(i) belongs to record
        ' i.
        Dim keys() As String = {}
        Dim index() As Long = {}
        Dim tmpFT10ArrayList As New ArrayList
        Dim fd10 As FETCHCLS.kaiData = Nothing
        Dim fd11 As FETCHCLS.kaiData = Nothing

        Try
            For i = 0 To FT10ArrayList.Count - 1
                ReDim Preserve keys(i)
                keys(i) = COMMONMDL.dateNyu(Me.cmbNen.Text, Me.cmbMonth.Text, FT10ArrayList(i).kaiYaku)
            Next

            'ｿｰﾄ実行
            If COMMONMDL.comSortAsc(keys, index) = False Then
                harSort = False
                Exit Function
            End If

            'ｿｰﾄした順にｾｯﾄ
            For i = 0 To FT10ArrayList.Count - 1
                ' Each of the eight fields is copied into a new kaiData, so tmpFT10ArrayList never
                ' shares objects with the source list.
                fd10 = New FETCHCLS.kaiData
                fd10.kaiCode = FT10ArrayList(index(i)).kaiCode
                fd10.kaiName = FT10ArrayList(index(i)).kaiName
                fd10.kaizZan = FT10ArrayList(index(i)).kaizZan
                fd10.kaiNyu = FT10ArrayList(index(i)).kaiNyu
                fd10.kaiUri = FT10ArrayList(index(i)).kaiUri
                fd10.kaiZei = FT10ArrayList(index(i)).kaiZei
                fd10.kaiYaku = FT10ArrayList(index(i)).kaiYaku
                fd10.kaiZeikub = FT10ArrayList(index(i)).kaiZeikub
                tmpFT10ArrayList.Add(fd10)
            Next

            'ﾃﾞｰﾀｾｯﾄ
            FT10ArrayList.Clear()
            For i = 0 To tmpFT10ArrayList.Count - 1
                fd11 = New FETCHCLS.kaiData
                fd11.kaiCode = tmpFT10ArrayList(i).kaiCode
                fd11.kaiName = tmpFT10ArrayList(i).kaiName
                fd11.kaizZan = tmpFT10ArrayList(i).kaizZan
                fd11.kaiNyu = tmpFT10ArrayList(i).kaiNyu
                fd11.kaiUri = tmpFT10ArrayList(i).kaiUri
                fd11.kaiZei = tmpFT10ArrayList(i).kaiZei
                fd11.kaiYaku = tmpFT10ArrayList(i).kaiYaku
                fd11.kaiZeikub = tmpFT10ArrayList(i).kaiZeikub
                FT10ArrayList.Add(fd11)
            Next

            harSort = True

        Catch ex As Exception
            Throw
        End Try
    End Function


    Private Sub prtDoc_PrintPage(ByVal sender As Object, _
     ByVal e As System.Drawing.Printing.PrintPageEventArgs)


        Dim okFlg As Boolean

        ' GetDispData runs before each page, outside the Try, with okFlg still False on entry.
        okFlg = GetDispData(okFlg)
        Try
            ' prtObj is set before the dispatch, so any routine that reads it sees this page's
            ' Graphics.
            prtObj = e.Graphics
            ' For a tab index other than 0–2, HasMorePages keeps its default of False and printing
            ' ends.
            If shimePage.SelectedIndex = 0 Then
                e.HasMorePages = shimeMeiPrint()
            ElseIf shimePage.SelectedIndex = 1 Then
                e.HasMorePages = harMeiPrint()
            ElseIf shimePage.SelectedIndex = 2 Then
                e.HasMorePages = harMeisaiPrint()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub
End Class
