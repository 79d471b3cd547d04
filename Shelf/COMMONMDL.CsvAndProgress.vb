' Helpers shared across the program: building and running stock queries, rounding amounts, opening
' the mail handler, driving the progress display in the main form's status strip, reading range
' settings from frmTana, reading CSV files, filling combo boxes and measuring or cutting text by
' its Shift_JIS byte length. cmpZaiko reads frmTana.chkAll, and limitSet fills a range and sort
' key from the same form. csvDataGet calls csvDataCnt first and sizes its array from that count.
' Errors are not handled here; each routine rethrows to its caller.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports Microsoft.Win32
Partial Module COMMONMDL

    ''' <summary>
    ''' Loads FS30 rows into zaikoArrayList, builds an FZ50 query whose date window depends on
    ''' FETCHCLS results and FC00280Z, then passes both to zaikoDataSyu. Returns False only when
    ''' FETCHCLS.zaikoSet fails; otherwise the result of zaikoDataSyu.
    ''' </summary>
    Public Function cmpZaiko(ByVal inpDate As String, ByVal selStart As String, ByVal selEnd As String, ByVal selOrder As String, _
                            ByRef zaikoArrayList As ArrayList) As Boolean
        Dim lngCnt As Long
        Dim SQLSTR As String = Nothing
        Dim lastDayW As String = Nothing
        Dim ADDATE As String = Nothing
        Dim Obuff() As String
        Dim sKey() As String
        Dim fromDate As String = Nothing
        Dim toDate As String = Nothing
        Dim inpDateArray
        Try
            cmpZaiko = True
            ' Sort columns indexed by selOrder minus one, so "1" sorts on FS30010, "2" on FS30020
            ' and "3" on FS30100. The same columns appear in limitSet.
            ReDim sKey(2)
            sKey(0) = "FS30100"
            sKey(1) = "FS30020"
            sKey(2) = "FS30010"
            ' Twelve end-of-month day values, indexed by the second field of inpDate minus one;
            ' for example a second field of "02" appends Obuff(1), "29", to the to-date.
            ReDim Obuff(11)
            Obuff(0) = lastDay
            Obuff(1) = "29"
            Obuff(2) = lastDay
            Obuff(3) = "30"
            Obuff(4) = lastDay
            Obuff(5) = "30"
            Obuff(6) = lastDay
            Obuff(7) = lastDay
            Obuff(8) = "30"
            Obuff(9) = lastDay
            Obuff(10) = "30"
            Obuff(11) = lastDay
            SQLSTR = SQLSTR & "select * from FS30"
            ' With chkAll checked there is no where clause and every FS30 row is read; selStart
            ' and selEnd are then ignored.
            If frmTana.chkAll.Checked = False Then
                If selOrder = "3" Then
                    ' Single quotes in the typed range are doubled so they stay inside the SQL
                    ' string literal.
                    SQLSTR = SQLSTR & " where FS30100 between '" & Replace(selStart, "'", "''") & "'"
                ElseIf selOrder = "2" Then
                    SQLSTR = SQLSTR & " where FS30020 between '" & Replace(selStart, "'", "''") & "'"
                Else
                    SQLSTR = SQLSTR & " where FS30010 between '" & Replace(selStart, "'", "''") & "'"
                End If
                SQLSTR = SQLSTR & " and '" & Replace(selEnd, "'", "''") & "'"
            End If
            ' selOrder must be "1" to "3"; any other value throws on the array index. Orders other
            ' than "3" add FS30010 as a second sort key.
            SQLSTR = SQLSTR & " order by " & sKey(CInt(selOrder) - 1)
            If selOrder <> "3" Then
                SQLSTR = SQLSTR & ",FS30010"
            End If
            If FETCHCLS.zaikoSet(SQLSTR, zaikoArrayList) = True Then
                ' Split on sMark; the month index used with Obuff comes from element 1, so inpDate
                ' needs at least two fields.
                inpDateArray = Split(inpDate, sMark)
                ' FZ60Set also returns ADDATE, which is the base of the from-date when zaikoSyu
                ' succeeds.
                If FETCHCLS.FZ60Set(cnvSeireki(inpDate), zaikoArrayList, ADDATE) = True Then
                    If FETCHCLS.zaikoSyu(cnvSeireki(inpDate), cnvSeireki(ADDATE)) = True Then
                        ' FC00280Z equal to "31" gives a range ending on the month's last day;
                        ' otherwise the range runs from the day after FC00280Z to FC00280Z one
                        ' month on.
                        If FC00280Z = lastDay Then
                            fromDate = DateAdd("m", 1, cnvSeireki(ADDATE))
                            toDate = cnvSeireki(inpDate) & sMark & Obuff(CInt(inpDateArray(1)) - 1)
                        Else
                            fromDate = DateAdd("d", 1, cnvSeireki(ADDATE) & sMark & FC00280Z)
                            toDate = DateAdd("m", 1, cnvSeireki(inpDate) & sMark & FC00280Z)
                        End If
                    Else
                        If FC00280Z = lastDay Then
                            fromDate = cnvSeireki(inpDate) & sMark & "01"
                            toDate = cnvSeireki(inpDate) & sMark & Obuff(CInt(inpDateArray(1)) - 1)
                        Else
                            fromDate = DateAdd("d", 1, cnvSeireki(inpDate) & sMark & FC00280Z)
                            toDate = DateAdd("m", 1, cnvSeireki(inpDate) & sMark & FC00280Z)
                        End If
                    End If
                    ' Rows are restricted to the computed window and exclude FZ50060 equal to 99;
                    ' the ordering matches the branch below.
                    SQLSTR = Nothing
                    SQLSTR = "select * from FZ50"
                    SQLSTR = SQLSTR & " where FZ50040 between '"
                    SQLSTR = SQLSTR & fromDate & "'"
                    SQLSTR = SQLSTR & " and '" & toDate & "'"
                    SQLSTR = SQLSTR & " and FZ50060 <> " & 99
                    SQLSTR = SQLSTR & " order by FZ50120,FZ50040,FZ50010 DESC,FZ50050,FZ50060"
                Else
                    ' When FZ60Set fails there is no lower bound: every FZ50 row up to the period
                    ' end is read.
                    SQLSTR = "select * from FZ50"
                    SQLSTR = SQLSTR & " where FZ50060 <> " & 99
                    SQLSTR = SQLSTR & " and FZ50040 <= '"
                    If FC00280Z = lastDay Then
                        SQLSTR = SQLSTR & cnvSeireki(inpDate) & sMark & Obuff(CInt(inpDateArray(1)) - 1) & "'"
                    Else
                        lastDayW = cnvSeireki(inpDate) & sMark & FC00280Z
                        SQLSTR = SQLSTR & lastDayW & "'"
                    End If
                    SQLSTR = SQLSTR & " order by FZ50120,FZ50040,FZ50010 DESC,FZ50050,FZ50060"
                End If
                ' The final result comes from zaikoDataSyu, which receives the FZ50 query and the
                ' list already filled from FS30.
                cmpZaiko = zaikoDataSyu(cnvSeireki(inpDate), SQLSTR, zaikoArrayList, False)
            Else
                cmpZaiko = False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Multiplies quantity by unit price and rounds by the stock rounding setting. The sign of the
    ''' quantity, not of the product, decides which way rounding goes.
    ''' </summary>
    Public Function cmpDec(ByVal sngSu As Single, ByVal sngTanka As Single) As Long
        Dim sngAns As Single

        Try
            sngAns = sngSu * sngTanka

            ' The stock rounding of 基本設定 (在庫端数, FC00300). Any value other than "1", "2" or "3"
            ' leaves the result at 0.
            Select Case FC00300Z
                Case "1"
                    '四捨五入
                    If sngSu > 0 Then
                        ' Example: 2.5 × 3 = 7.5, Fix(8.0) gives 8; with quantity -2.5, -7.5 - 0.5
                        ' gives -8.
                        cmpDec = Fix(sngAns + 0.5)
                    Else
                        cmpDec = Fix(sngAns - 0.5)
                    End If

                Case "2"
                    '切上
                    If sngSu > 0 Then
                        ' Adding 0.99 before Fix raises only fractions above 0.01; 2.02 becomes 3
                        ' but 2.005 stays 2. A negative quantity is raised away from zero.
                        cmpDec = Fix(sngAns + 0.99)
                    Else
                        cmpDec = Fix(sngAns - 0.99)
                    End If

                Case "3"
                    '切捨
                    cmpDec = Fix(sngAns)

            End Select

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Hands a mailto URI to the shell so the default mail handler opens with the address filled
    ''' in, showing the wait cursor while it starts.
    ''' </summary>
    Public Function runMail(ByVal strMailAdr As String) As Boolean
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            System.Diagnostics.Process.Start("mailto:" & strMailAdr)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Return True
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Empties all four status strip labels on ShelfNeo.
    ''' </summary>
    Public Sub barInit()
        Try
            With ShelfNeo
                .ToolStripStatusLabelOp.Text = Nothing
                .ToolStripStatusLabelInfo.Text = Nothing
                .ToolStripStatusLabelCnt.Text = Nothing
                .ToolStripStatusLabelBar.Text = Nothing
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Shows progress for item lngCnt (zero-based) out of lngMax as a ten-cell bar and a
    ''' percentage. With no strMsg it clears the progress labels and returns. With lngMax zero only
    ''' the message is shown. strEndMsg first shows a completion box titled with it.
    ''' </summary>
    Public Sub barDisp(Optional ByVal strMsg As String = Nothing, Optional ByVal lngCnt As Long = 0, _
                        Optional ByVal lngMax As Long = 0, Optional ByVal strEndMsg As String = Nothing)

        Dim lngView As Long = 0
        Dim intStart As Integer = 0
        Dim intEnd As Integer = 0
        ' Static values survive between calls, so the bar text from the previous call is shown
        ' again when lngCnt equals lngMax.
        Static intStaticStart As Integer = 0
        Static strBar As String = CStr(0)
        Dim sngPcnt As Single = 0
        Dim strDisp1 As String = "□□□□□□□□□□"
        Dim strDisp2 As String = "■■■■■■■■■■"
        Dim strPcnt As String = Nothing

        Try
            If strEndMsg <> Nothing Then
                MsgBox("データ出力が完了しました。", MsgBoxStyle.Information, strEndMsg)
            End If

            If strMsg = Nothing Then
                ShelfNeo.ToolStripStatusLabelInfo.Text = Nothing
                ShelfNeo.ToolStripStatusLabelCnt.Text = Nothing
                ShelfNeo.ToolStripStatusLabelBar.Text = Nothing

                Exit Sub
            End If

            lngView = lngCnt + 1

            ' A zero count marks the start of a new run and resets the filled-cell count.
            If lngCnt = 0 Then
                intStaticStart = 0
            End If

            If lngMax = 0 Then
                ShelfNeo.ToolStripStatusLabelInfo.Text = strMsg & "を印刷しています;"

            Else
                ' Example: lngCnt 4, lngMax 20 gives lngView 5, Int(50 / 20) = 2 filled cells and
                ' a bar of two ■ followed by eight □; the label then shows 25%.
                If lngCnt <> lngMax Then
                    intStaticStart = Int((lngView * 10) / lngMax)
                    strBar = strDisp2.Substring(0, intStaticStart) & strDisp1.Substring(0, 10 - intStaticStart)

                End If

                ' Percentage is computed only when both values are non-zero, avoiding division by
                ' zero.
                If lngView <> 0 And lngMax <> 0 Then
                    sngPcnt = CSng((lngView / lngMax) * 100)

                End If

                With ShelfNeo
                    .ToolStripStatusLabelInfo.Text = strMsg & "を印刷しています;"
                    .ToolStripStatusLabelBar.Text = strBar
                    .ToolStripStatusLabelCnt.Text = "(" & CInt(sngPcnt) & "%)"
                End With

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reads frmTana to choose a sort column and a start/end code range. blnSw picks FZ60 columns
    ''' instead of FS30. The All check gives fixed wide bounds; otherwise the combo texts are used.
    ''' Returns False when the end is below the start, leaving the ByRef values partly set.
    ''' </summary>
    Public Function limitSet(ByRef StartCode As String, ByRef EndCode As String, ByRef sortKey As String, _
                            Optional ByVal blnSw As Boolean = False) As Boolean

        Try
            limitSet = True
            With frmTana
                If .opTana.Checked = True Then
                    If blnSw = False Then
                        sortKey = "FS30100"
                    Else
                        sortKey = "FZ60040"
                    End If
                    If .chkAll.Checked = True Then
                        StartCode = " "
                        EndCode = "ZZZZZZZZZZZZZ"
                    Else
                        ' Plain string comparison on the untrimmed texts; trimming happens only
                        ' after the check passes.
                        If .cmbEnd.Text < .cmbStart.Text Then
                            limitSet = False
                            Exit Function
                        End If
                        StartCode = Trim(.cmbStart.Text)
                        EndCode = Trim(.cmbEnd.Text)
                    End If
                ElseIf .opBun.Checked = True Then
                    If blnSw = False Then
                        sortKey = "FS30020"
                    Else
                        sortKey = "FZ60030"
                    End If
                    If .chkAll.Checked = True Then
                        StartCode = " "
                        EndCode = "FFF"
                    Else
                        ' Only the first three characters are compared and kept, so any
                        ' description after the code in the combo text is ignored.
                        If VB.Left(.cmbEnd.Text, 3) < VB.Left(.cmbStart.Text, 3) Then
                            limitSet = False
                            Exit Function
                        End If
                        StartCode = Trim(VB.Left(.cmbStart.Text, 3))
                        EndCode = Trim(VB.Left(.cmbEnd.Text, 3))
                    End If
                Else
                    If blnSw = False Then
                        sortKey = "FS30010"
                    Else
                        sortKey = "FZ60020"
                    End If
                    If .chkAll.Checked = True Then
                        StartCode = " "
                        EndCode = "FFFFFFFFFFFFF"
                    Else
                        ' Same check on the first thirteen characters.
                        If VB.Left(.cmbEnd.Text, 13) < VB.Left(.cmbStart.Text, 13) Then
                            limitSet = False
                            Exit Function
                        End If
                        StartCode = Trim(VB.Left(.cmbStart.Text, 13))
                        EndCode = Trim(VB.Left(.cmbEnd.Text, 13))
                    End If
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks that every line has the same number of comma-separated fields as the first. Returns
    ''' Nothing when the file passes, otherwise a message for a missing file or a bad structure.
    ''' </summary>
    Public Function csvErrCheck(ByVal csvFilePath As String) As String

        Dim fso As New Scripting.FileSystemObject        '.FileSytemObjectオブジェクト変数
        Dim tsCSV As Scripting.TextStream         'ファイルの入出力クラス
        Dim strData As String = Nothing
        Dim intUBA As Integer = 0
        Dim Obuff() As String

        Try

            If fso.FileExists(csvFilePath) = True Then
                'ファイルを開く(読み込み専用、開けない時はエラー)
                tsCSV = fso.OpenTextFile(csvFilePath, Scripting.IOMode.ForReading, False, Scripting.Tristate.TristateFalse)

                ' AtEndOfLine is also true when the next line is empty, so reading stops at the
                ' first blank line as well as at end of file.
                While tsCSV.AtEndOfLine <> True
                    strData = tsCSV.ReadLine()
                    strData = Replace(strData, """", "")
                    ' Quotes are removed before splitting, so a comma inside a quoted field counts
                    ' as a separator.
                    Obuff = Split(strData, ",")

                    ' The first line fixes the expected field count.
                    If intUBA = 0 Then
                        intUBA = UBound(Obuff)
                    End If

                    ' A line with one field (upper bound 0) is rejected even when it matches the
                    ' first line.
                    If intUBA <> UBound(Obuff) Or UBound(Obuff) <= 0 Then
                        csvErrCheck = "csvファイルの構造が不正です。"
                        Exit While
                    End If

                End While

                'ファイルを閉じる
                tsCSV.Close()
                tsCSV = Nothing
            Else
                csvErrCheck = "指定されたcsvファイルが存在しません。"

            End If

            Exit Function
        Catch ex As Exception
            Throw
        Finally
            ' The FileSystemObject is a COM object and is released here on every exit path,
            ' including exceptions.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(fso)
            fso = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads only the first line, strips quotes, splits it on commas into csvArray and returns
    ''' True; returns False when the first line is empty. A missing file makes OpenTextFile throw.
    ''' </summary>
    Public Function csvDataSet(ByVal csvFilePath As String, ByRef csvArray() As String) As Boolean
        Dim fso As New Scripting.FileSystemObject        '.FileSytemObjectオブジェクト変数
        Dim tsCSV As Scripting.TextStream         'ファイルの入出力クラス
        Dim intiArray As Integer = 0
        Dim strDataLine As String = Nothing
        Dim Obuff2() As String

        Try

            'ファイルを開く(読み込み専用、開けない時はエラー)
            tsCSV = fso.OpenTextFile(csvFilePath, Scripting.IOMode.ForReading, False, Scripting.Tristate.TristateFalse)
            If tsCSV.AtEndOfLine <> True Then
                csvDataSet = True
                strDataLine = tsCSV.ReadLine()
                strDataLine = Replace(strDataLine, """", "")
                Obuff2 = Split(strDataLine, ",")

                ReDim csvArray(UBound(Obuff2))
                For intiArray = LBound(Obuff2) To UBound(Obuff2)
                    csvArray(intiArray) = Obuff2(intiArray)
                Next
            Else
                csvDataSet = False

            End If

            'ファイルを閉じる
            tsCSV.Close()
            tsCSV = Nothing

            Exit Function
        Catch ex As Exception
            Throw
        Finally
            System.Runtime.InteropServices.Marshal.ReleaseComObject(fso)
            fso = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the whole file into a two-dimensional array of rows by fields, with quotes stripped
    ''' from each field. blnSkip drops the first non-blank line as a header. Returns True once any
    ''' line has been read, False for an empty file.
    ''' </summary>
    Public Function csvDataGet(ByVal csvFilePath As String, ByVal blnSkip As Boolean, ByRef csvArray(,) As String) As Boolean
        Dim fso As New Scripting.FileSystemObject        '.FileSytemObjectオブジェクト変数
        Dim tsCSV As Scripting.TextStream         'ファイルの入出力クラス
        Dim intiArray As Integer = 0
        Dim intjArray As Integer = 0
        Dim lngArraylen As Long = 0
        Dim strDataLine As String = Nothing
        Dim Obuff2() As String
        Dim intStart As Integer
        intiArray = 0
        intjArray = 0
        intStart = 0

        Try
            ' The file is read once here just to count non-blank lines, then opened again for the
            ' data.
            lngArraylen = csvDataCnt(csvFilePath)

            'ファイルを開く(読み込み専用、開けない時はエラー)
            tsCSV = fso.OpenTextFile(csvFilePath, Scripting.IOMode.ForReading, False, Scripting.Tristate.TristateFalse)
            Do While tsCSV.AtEndOfStream <> True
                csvDataGet = True
                strDataLine = tsCSV.ReadLine()
                ' Blank lines are skipped, as csvDataCnt does not count them.
                If strDataLine = Nothing Then Continue Do
                intStart = intStart + 1
                If blnSkip = True Then
                    ' Example: five non-blank lines with a header give four rows, so the array is
                    ' sized (3, fields - 1).
                    If intStart > 1 Then
                        Obuff2 = Split(strDataLine, ",")
                        If intiArray = 0 Then
                            ' Column count comes from the first data row; a later row with more
                            ' fields than that row throws on the index.
                            ReDim csvArray((lngArraylen - 2), UBound(Obuff2))
                        End If
                        For intjArray = LBound(Obuff2) To UBound(Obuff2)
                            csvArray(intiArray, intjArray) = Replace(Obuff2(intjArray), """", "")
                        Next
                        intiArray = intiArray + 1
                    End If

                Else
                    Obuff2 = Split(strDataLine, ",")
                    If intiArray = 0 Then
                        ReDim csvArray((lngArraylen - 1), UBound(Obuff2))
                    End If
                    For intjArray = LBound(Obuff2) To UBound(Obuff2)
                        csvArray(intiArray, intjArray) = Replace(Obuff2(intjArray), """", "")
                    Next
                    intiArray = intiArray + 1

                End If
            Loop
            'ファイルを閉じる
            tsCSV.Close()
            tsCSV = Nothing

            Exit Function
        Catch ex As Exception
            Throw
        Finally
            System.Runtime.InteropServices.Marshal.ReleaseComObject(fso)
            fso = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Counts non-empty lines in the file; an empty file gives zero. csvDataGet relies on this
    ''' count matching the lines it keeps.
    ''' </summary>
    Public Function csvDataCnt(ByVal csvFilePath As String) As Long
        Dim fso As New Scripting.FileSystemObject        '.FileSytemObjectオブジェクト変数
        Dim tsCSV As Scripting.TextStream         'ファイルの入出力クラス
        Dim strDataLine As String = Nothing

        Try

            'ファイルを開く(読み込み専用、開けない時はエラー)
            tsCSV = fso.OpenTextFile(csvFilePath, Scripting.IOMode.ForReading, False, Scripting.Tristate.TristateFalse)
            Do While tsCSV.AtEndOfStream <> True
                strDataLine = tsCSV.ReadLine()
                If strDataLine <> Nothing Then
                    csvDataCnt = csvDataCnt + 1
                End If
            Loop
            'ファイルを閉じる
            tsCSV.Close()
            tsCSV = Nothing
            Exit Function
        Catch ex As Exception
            Throw
        Finally
            System.Runtime.InteropServices.Marshal.ReleaseComObject(fso)
            fso = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Replaces the combo's items with an optional leading item followed by every element of
    ''' csvArray, then selects the first. At least one item must result, since selecting index 0 in
    ''' an empty list throws.
    ''' </summary>
    Public Function cmbSet(ByVal cmbName As ComboBox, ByRef csvArray() As String, Optional ByVal listItem As String = Nothing) As Boolean
        Dim intArray As Integer = 0
        Try
            With cmbName
                .Items.Clear()
                If listItem <> Nothing Then
                    .Items.Add(listItem)
                End If

                For intArray = LBound(csvArray) To UBound(csvArray)
                    .Items.Add(csvArray(intArray))
                Next
                .SelectedIndex = 0
                cmbSet = True
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sums FZ60050R across every element of the list; the property is resolved at run time because
    ''' Option Strict is off. An empty list gives zero.
    ''' </summary>
    Public Function FZ60CNT(ByRef FZ60ArrayList As ArrayList) As Long
        Dim lngAf As Long = 0
        Dim lngZkInv As Long = 0

        Try
            For lngAf = 0 To FZ60ArrayList.Count - 1
                FZ60CNT = FZ60CNT + FZ60ArrayList(CInt(lngAf)).FZ60050R
            Next
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Returns the string's length in bytes under code page 932, so each double-byte character
    ''' counts as two; empty or Nothing gives 0.
    ''' </summary>
    Public Function ByteCnt(ByVal strChar As String) As Integer
        Dim bytchar() As Byte = Nothing
        Dim intByte As Integer = 0
        Try
            If strChar <> Nothing Then
                bytchar = System.Text.Encoding.GetEncoding(932).GetBytes(strChar)
                intByte = bytchar.Length
            End If
            Return intByte
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns a substring chosen by Shift_JIS byte positions: intStart is 1-based and intLength 0
    ''' means to the end. Nothing in gives Nothing out.
    ''' </summary>
    Public Function cvCharByte(ByVal strChar As String, ByVal intStart As Integer, Optional ByVal intLength As Integer = 0) As String
        Dim intCvLength As Integer
        Dim strRe As String

        Try
            If strChar = Nothing Then
                Return Nothing
            End If

            ' Bytes available from intStart to the end; a longer or zero intLength is clamped to
            ' this.
            intCvLength = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(strChar) - intStart + 1
            If intLength = 0 OrElse intLength > intCvLength Then intLength = intCvLength
            Dim sjisEnc As System.Text.Encoding = _
               System.Text.Encoding.GetEncoding("Shift-JIS")
            Dim resultBytes As Byte() = New Byte(intLength - 1) {}
            Array.Copy(sjisEnc.GetBytes(strChar), intStart - 1, _
                       resultBytes, 0, intLength)

            ' Decoding raw bytes can cut a double-byte character, so the last decoded character is
            ' checked below.
            strRe = sjisEnc.GetString(resultBytes)

            ' Example: "ABCDE", start 2, length 3 copies "BCD"; its 3 bytes minus 2 plus 1 gives
            ' 2, neither check matches and "BCD" is returned.
            intCvLength = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(strRe) - intStart + 1

            ' A trailing NUL character is dropped, as is the last character when the recomputed
            ' length is one more than intLength.
            If Asc(Microsoft.VisualBasic.Right(strRe, 1)) = 0 Then
                Return strRe.Substring(0, strRe.Length - 1)
            ElseIf intLength = intCvLength - 1 Then
                Return strRe.Substring(0, strRe.Length - 1)
            Else
                Return strRe
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
End Module
