' Builds a payment ledger in a new Excel workbook through late-bound COM calls, which is why
' Option Strict is Off, with one worksheet per checked account that has data. For each such
' account, harMeiSet(True, r) must succeed first; the sheet is then renamed or added, harMeiFormat
' prepares it, and harMeiHeader runs before the first detail row. The rows of FZ50ArrayList are
' written with a running balance, and printSetup sets up the page. The sheet counter myOOPage, row
' cursor gyo, balance zeT and taxable subtotal kei carry state across the loop. At the end,
' default sheets are removed and Excel is shown; on error the instance is quit and the exception
' rethrown.
Option Strict Off
Option Explicit On

Partial Public Class frmShiharai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True on completion, including when blnKaiPrt rejects the list and no workbook is
    ''' created; every exception is rethrown, so it never returns False. The workbook is left open
    ''' and unsaved.
    ''' </summary>
    Private Function harMeisaiExcel(ByRef FS10ArrayList As System.Collections.ArrayList) As Boolean

        Dim s As String
        Dim r, myOOPage As Integer
        Dim kei As Long
        Dim gyo, range1 As Long
        Dim syz1 As Single
        Dim syz0 As Long
        Dim zeiCode As Long
        Dim zeBetu As Long
        Dim zeT As Long
        Dim bRet As Boolean

        ' sheets is only the For Each variable of the cleanup loop; both are Object so every Excel
        ' member is resolved at run time.
        Dim sheets, xlapp As Object

        ' This placeholder is not a COM object, so if Excel is never started the Finally block
        ' skips ReleaseComObject.
        xlapp = New Object
        r = 0
        range1 = 0
        ' The starting value is overwritten with 4 for each sheet before any row is written.
        gyo = 1
        syz1 = 0
        zeT = 0
        zeiCode = 0
        zeBetu = 0
        syz0 = 0
        bRet = False
        myOOPage = 0
        kei = 0

        Try
            ' When blnKaiPrt fails, Excel is never started and the function still reports success.
            If blnKaiPrt(FS10ArrayList) Then
                xlapp = CreateObject("Excel.Application")

                ' Alerts are off so that the sheet deletions at the end do not stop on a
                ' confirmation prompt.
                xlapp.Application.DisplayAlerts = False

                ' Workbooks and Worksheets of the Application refer to the active workbook.
                xlapp.Workbooks.Add()

                ' r indexes both har_header.Items and FS10ArrayList, so the two are paired by
                ' position.
                For r = 0 To FS10ArrayList.Count - 1
                    If har_header.Items(r).Checked And FS10ArrayList.Item(r).kaiDataCnt <> 0 Then
                        ' An account whose harMeiSet fails gets no sheet and does not advance
                        ' myOOPage.
                        If harMeiSet(True, r) = True Then
                            Cursor.Current = Cursors.WaitCursor
                            ' The first account reuses the first sheet. Later accounts insert
                            ' after the last sheet built, so the current sheet is always at index
                            ' myOOPage + 1.
                            If (myOOPage = 0) Then
                                xlapp.Worksheets(1).Name = FS10ArrayList.Item(r).kaiName
                            Else
                                xlapp.Worksheets.Add(after:=xlapp.Worksheets(myOOPage))
                                xlapp.ActiveSheet.Name = FS10ArrayList.Item(r).kaiName
                            End If

                            If harMeiFormat(xlapp.WorkSheets(myOOPage + 1)) = False Then
                                errProc("frmShiharai-harMeisaiExcel", "ｼｰﾄ定義に失敗しました。")
                            Else

                                ' Detail rows start at 5 because gyo is incremented before each
                                ' write; the header is built only while gyo is still 4, so an
                                ' account with no non-tax rows gets no header.
                                gyo = 4

                                '最新の前月残高を設定
                                zeT = FS10ArrayList.Item(r).kaizZan

                                With xlapp.WorkSheets(myOOPage + 1)
                                    'データ数分実行
                                    For range1 = 0 To FZ50ArrayList.Count - 1
                                        ' Every row except the last is a detail or tax row, chosen
                                        ' by isZei on FZ50120R; the last row is written as a
                                        ' bordered closing line only when its FZ50200R is
                                        ' non-zero.
                                        If FZ50ArrayList.Count - 1 <> range1 Then
                                            If Not isZei(FZ50ArrayList.Item(CInt(range1)).FZ50120R) Then

                                                'ヘッダー部の作成
                                                If gyo = 4 Then
                                                    If Not harMeiHeader(xlapp.WorkSheets(myOOPage + 1), FS10ArrayList, r, zeT) Then
                                                        errProc("frmShihari-harMeisaiExcel", "ヘッダー作成に失敗しました。")
                                                    End If
                                                End If

                                                gyo = gyo + 1

                                                ' A value of 1 in FZ50060R starts a new group:
                                                ' columns 1 and 2 are filled and kei restarts, so
                                                ' the taxable subtotal covers only the rows of this
                                                ' group.
                                                If FZ50ArrayList.Item(CInt(range1)).FZ50060R = 1 Then
                                                    .Cells(gyo, 1).Value = FZ50ArrayList.Item(CInt(range1)).FZ50030R

                                                    .Cells(gyo, 2).Value = FZ50ArrayList.Item(CInt(range1)).FZ50050R
                                                    If FZ50ArrayList.Item(CInt(range1)).FZ50010R = "3" Then
                                                        .Cells(gyo, 15).Value = FZ50ArrayList.Item(CInt(range1)).FZ50230R
                                                    End If
                                                    kei = 0
                                                End If

                                                .Cells(gyo, 3).Value = FZ50ArrayList.Item(CInt(range1)).FZ50060R

                                                ' Rows of kind "3" carry signed amounts and item
                                                ' details; all other kinds write a name from hName
                                                ' and an unsigned amount in column 13.
                                                If FZ50ArrayList.Item(CInt(range1)).FZ50010R = "3" Then
                                                    .Cells(gyo, 4).Value = kName(FZ50ArrayList.Item(CInt(range1)).FZ50010R, FZ50ArrayList.Item(CInt(range1)).FZ50020R)

                                                    ' cmpMark gives the sign of the row; -1 paints
                                                    ' column 11 red (ColorIndex 3), anything else black
                                                    ' (1).
                                                    If cmpMark(FZ50ArrayList.Item(CInt(range1)).FZ50010R, FZ50ArrayList.Item(CInt(range1)).FZ50020R) = -1 Then
                                                        .Range(.Cells(gyo, 11), .Cells(gyo, 11)).Font.ColorIndex = 3
                                                    Else
                                                        .Range(.Cells(gyo, 11), .Cells(gyo, 11)).Font.ColorIndex = 1
                                                    End If
                                                    ' The text format keeps FZ50120R as typed instead of
                                                    ' letting Excel convert it to a number.
                                                    .Cells(gyo, 5).NumberFormat = "@"
                                                    .Cells(gyo, 5).Value = FZ50ArrayList.Item(CInt(range1)).FZ50120R

                                                    .Cells(gyo, 6).Value = FZ50ArrayList.Item(CInt(range1)).FZ50140R

                                                    .Cells(gyo, 7).Value = FZ50ArrayList.Item(CInt(range1)).FZ50150R

                                                    ' The quantity is signed by cmpMark, so a return
                                                    ' shows as a negative value.
                                                    .Cells(gyo, 8).Value = Format(cmpMark(FZ50ArrayList.Item(CInt(range1)).FZ50010R, FZ50ArrayList.Item(CInt(range1)).FZ50020R) * FZ50ArrayList.Item(CInt(range1)).FZ50180R, editSu(0))

                                                    .Cells(gyo, 9).Value = FZ50ArrayList.Item(CInt(range1)).FZ50160R

                                                    .Cells(gyo, 10).Value = Format(FZ50ArrayList.Item(CInt(range1)).FZ50190R, "#####0.00")

                                                    .Cells(gyo, 12).Value = Strings.Left(SyzeiName(FZ50ArrayList.Item(CInt(range1)).FZ50170R), 1)
                                                    ' Example: cmpMark -1 and FZ50200R 1200 give
                                                    ' "-1,200" in red.
                                                    .Cells(gyo, 11).Value = Format(cmpMark(FZ50ArrayList.Item(CInt(range1)).FZ50010R, FZ50ArrayList.Item(CInt(range1)).FZ50020R) * FZ50ArrayList.Item(CInt(range1)).FZ50200R, "#,##0")
                                                    ' Only rows with FZ50170R "1" feed kei; amounts
                                                    ' 1,000 and, with cmpMark -1, 300 leave kei at 700.
                                                    If FZ50ArrayList.Item(CInt(range1)).FZ50170R = "1" Then
                                                        kei = kei + (cmpMark(FZ50ArrayList.Item(CInt(range1)).FZ50010R, FZ50ArrayList.Item(CInt(range1)).FZ50020R) * FZ50ArrayList.Item(CInt(range1)).FZ50200R)
                                                    End If
                                                Else
                                                    .Cells(gyo, 4).Value = hName(FZ50ArrayList.Item(CInt(range1)).FZ50020R)
                                                    .Cells(gyo, 6).Value = FZ50ArrayList.Item(CInt(range1)).FZ50230R
                                                    ' Fields equal to a single space are treated as
                                                    ' blank and left out; any other value, even an empty
                                                    ' string, is written.
                                                    If FZ50ArrayList.Item(CInt(range1)).FZ50020R = "5" Then
                                                        If FZ50ArrayList.Item(CInt(range1)).FZ50140R <> " " Then
                                                            With .Range(.Cells(gyo, 15), .Cells(gyo, 15))
                                                                .Value = FZ50ArrayList.Item(CInt(range1)).FZ50140R
                                                            End With
                                                        End If
                                                        If FZ50ArrayList.Item(CInt(range1)).FZ50120R <> " " Then
                                                            With .Range(.Cells(gyo, 7), .Cells(gyo, 7))
                                                                .Value = "No." & FZ50ArrayList.Item(CInt(range1)).FZ50120R
                                                            End With
                                                        End If
                                                        If FZ50ArrayList.Item(CInt(range1)).FZ50240R <> " " Then
                                                            With .Range(.Cells(gyo, 11), .Cells(gyo, 11))
                                                                .Value = "(" & FZ50ArrayList.Item(CInt(range1)).FZ50240R & ")"
                                                            End With
                                                        End If
                                                    End If

                                                    .Range(.Cells(gyo, 13), .Cells(gyo, 13)).Font.ColorIndex = 1
                                                    .Cells(gyo, 13).Value = Format(FZ50ArrayList.Item(CInt(range1)).FZ50200R, "###,##0")
                                                End If

                                                '繰越計算
                                                If FZ50ArrayList.Item(CInt(range1)).FZ50010R = "3" Then
                                                    zeT = zeT + (cmpMark(FZ50ArrayList.Item(CInt(range1)).FZ50010R, FZ50ArrayList.Item(CInt(range1)).FZ50020R) * FZ50ArrayList.Item(CInt(range1)).FZ50200R)
                                                ElseIf FZ50ArrayList.Item(CInt(range1)).FZ50010R = "4" Then
                                                    zeT = zeT - FZ50ArrayList.Item(CInt(range1)).FZ50200R
                                                End If
                                                .Cells(gyo, 14).Value = Format(zeT, "#,##0")
                                            Else

                                                ' The row is advanced before the amount is checked,
                                                ' so a zero tax amount still leaves an empty line.
                                                If chkDenZei.Checked() = True Then
                                                    gyo = gyo + 1
                                                    If (FZ50ArrayList.Item(CInt(range1)).FZ50200R) <> 0 Then
                                                        s = "(課税対象" & Format(kei, "#,##0") & ")*"
                                                        .Cells(gyo, 6).Value = s
                                                        .Cells(gyo, 11).Value = Format(cmpMark(FZ50ArrayList.Item(CInt(range1)).FZ50010R, FZ50ArrayList.Item(CInt(range1)).FZ50020R) * FZ50ArrayList.Item(CInt(range1)).FZ50200R, "#,##0")
                                                    End If
                                                End If
                                            End If
                                        ElseIf (FZ50ArrayList.Item(CInt(range1)).FZ50200R <> 0) Then

                                            ' The closing amount is added unsigned to the balance,
                                            ' unlike the "3" rows.
                                            gyo = gyo + 1

                                            With .Range(.Cells(gyo, 1), .Cells(gyo, 15))
                                                .Borders(xlEdgeTop).LineStyle = xlContinuous
                                                .Borders(xlEdgeBottom).LineStyle = xlContinuous
                                            End With

                                            .Cells(gyo, 6).Value = FZ50ArrayList.Item(CInt(range1)).FZ50140R
                                            .Cells(gyo, 11).Value = Format(FZ50ArrayList.Item(CInt(range1)).FZ50200R, "#,##0")
                                            zeT = zeT + FZ50ArrayList.Item(CInt(range1)).FZ50200R
                                            .Cells(gyo, 14).Value = Format(zeT, "#,##0")
                                        End If
                                    Next range1

                                    '**************************************************
                                    'ページ設定
                                    If printSetup(xlapp.WorkSheets(myOOPage + 1), "$1:$3", gyo, 15) = False Then
                                        errProc("frmShihari-harMeisaiExcel", "ページ設定に失敗しました。")
                                    End If
                                    .Cells(2, 1).Select()

                                    ' Applied after all rows are written, so the font size reaches
                                    ' every filled cell.
                                    .UsedRange.Font.Size = 10
                                    .Range(.Cells(1, 15), .Cells(gyo, 15)).Columns.AutoFit()
                                    myOOPage = myOOPage + 1
                                End With
                            End If
                        End If
                    End If
                    ' Progress is reported for every account, including skipped ones, so the bar
                    ' reaches the full count.
                    Call barDisp("支払台帳", r, FS10ArrayList.Count)
                Next r

                ' Delete the leftover default sheets. Any sheet whose name starts with "Sheet" is
                ' removed, including an account sheet named that way, but the last sheet is kept.
                For Each sheets In xlapp.Worksheets
                    If Strings.Left(sheets.Name, 5) = "Sheet" AndAlso xlapp.Worksheets.Count > 1 Then
                        sheets.Delete()
                    End If
                Next
                Call barDisp(Nothing, 0, 0, "支払台帳")
                Cursor.Current = Cursors.Default

                ' Alerts are turned back on, the first sheet is selected and the application is
                ' made visible for the user to save or print.
                xlapp.Application.DisplayAlerts = True
                xlapp.Worksheets(1).Select()
                xlapp.Visible = True
            End If

            harMeisaiExcel = True
            Exit Function

        Catch ex As Exception

            ' xlapp is still the plain placeholder when the error came before CreateObject, and
            ' then there is nothing to quit.
            If System.Runtime.InteropServices.Marshal.IsComObject(xlapp) Then
                Try
                    xlapp.Application.DisplayAlerts = False
                    ' Errors from Quit are swallowed so that the original exception is the one
                    ' rethrown.
                    xlapp.Quit()
                Catch
                End Try
            End If
            ' Throw without an argument keeps the original stack trace for the caller.
            Throw

        Finally
            ' Only the reference is released. The visible Excel instance stays open for the user,
            ' and GC.Collect finalizes the remaining COM wrappers such as sheets.
            If Not xlapp Is Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(xlapp) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(xlapp)
            End If
            xlapp = Nothing
            GC.Collect()
        End Try

    End Function
End Class
