' Builds the form's lists and totals from ArrayLists of rows fetched through FETCHCLS. harFT50Set
' copies one FZ50 row into another list, and syuDispFunc shows the form's FZ50ArrayList in
' syuView, taking names from FT10 data. NpShiSyu fetches FT10 codes into npView and then runs the
' NpShiSum and viewShiEdit steps in that order, stopping at the first failure. npSyShiSum adds
' FZ50 detail amounts into the npView entries as per-day and per-period totals. Every method
' rethrows any exception to its caller.
Option Strict Off
Option Explicit On

Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies all 27 FZ50 fields, FZ50010R through FZ50270R, from element i into a new FZ50TYPE and
    ''' appends it to FT50Edit, so later changes to the source row do not reach the new entry.
    ''' </summary>
    Private Sub harFT50Set(ByVal i As Long, ByRef FZ50ArrayList As System.Collections.ArrayList, ByRef FT50Edit As System.Collections.ArrayList)
        Try
            Dim FZ50Data As New FETCHCLS.FZ50TYPE

            FZ50Data.FZ50010R = FZ50ArrayList(i).FZ50010R
            FZ50Data.FZ50020R = FZ50ArrayList(i).FZ50020R
            FZ50Data.FZ50030R = FZ50ArrayList(i).FZ50030R
            FZ50Data.FZ50040R = FZ50ArrayList(i).FZ50040R
            FZ50Data.FZ50050R = FZ50ArrayList(i).FZ50050R
            FZ50Data.FZ50060R = FZ50ArrayList(i).FZ50060R
            FZ50Data.FZ50070R = FZ50ArrayList(i).FZ50070R
            FZ50Data.FZ50080R = FZ50ArrayList(i).FZ50080R
            FZ50Data.FZ50090R = FZ50ArrayList(i).FZ50090R
            FZ50Data.FZ50100R = FZ50ArrayList(i).FZ50100R
            FZ50Data.FZ50110R = FZ50ArrayList(i).FZ50110R
            FZ50Data.FZ50120R = FZ50ArrayList(i).FZ50120R
            FZ50Data.FZ50130R = FZ50ArrayList(i).FZ50130R
            FZ50Data.FZ50140R = FZ50ArrayList(i).FZ50140R
            FZ50Data.FZ50150R = FZ50ArrayList(i).FZ50150R
            FZ50Data.FZ50160R = FZ50ArrayList(i).FZ50160R
            FZ50Data.FZ50170R = FZ50ArrayList(i).FZ50170R
            FZ50Data.FZ50180R = FZ50ArrayList(i).FZ50180R
            FZ50Data.FZ50190R = FZ50ArrayList(i).FZ50190R
            FZ50Data.FZ50200R = FZ50ArrayList(i).FZ50200R
            FZ50Data.FZ50210R = FZ50ArrayList(i).FZ50210R
            FZ50Data.FZ50220R = FZ50ArrayList(i).FZ50220R
            FZ50Data.FZ50230R = FZ50ArrayList(i).FZ50230R
            FZ50Data.FZ50240R = FZ50ArrayList(i).FZ50240R
            FZ50Data.FZ50250R = FZ50ArrayList(i).FZ50250R
            FZ50Data.FZ50260R = FZ50ArrayList(i).FZ50260R
            FZ50Data.FZ50270R = FZ50ArrayList(i).FZ50270R
            FZ50Edit.Add(FZ50Data)

        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' The rows come from the form's FZ50ArrayList, not from a parameter. FT10IndexArray must stay
    ''' index-aligned with FT10ArrayList, because a position found in one is used to read the other.
    ''' With no rows, syuView is left as it was and the function still returns True.
    ''' </summary>
    Private Function syuDispFunc(ByRef FT10ArrayList As System.Collections.ArrayList, ByRef FT10IndexArray As System.Collections.ArrayList) As Boolean
        Dim syuWork As Long
        Dim FT10ArrayCnt As Integer = 0
        Dim LI As System.Windows.Forms.ListViewItem
        Dim totKensuu As Long = 0
        Dim kenLoopCnt As Long = 0
        Dim i As Integer
        Dim totWork As Long = 0
        Dim loopCnt As Long = 0
        Dim yosuu As Single
        Try
            If FZ50ArrayList.Count > 0 Then
                With syuView

                    '***  クリア
                    .Items.Clear()
                    For i = 0 To FZ50ArrayList.Count - 1

                        LI = New System.Windows.Forms.ListViewItem
                        ' The first column shows FZ50030R only when FZ50060R is 1, so other rows
                        ' start with a blank column.
                        If FZ50ArrayList(i).FZ50060R = 1 Then
                            LI.Text = FZ50ArrayList(i).FZ50030R
                        End If

                        LI.SubItems.Add(FZ50ArrayList(i).FZ50050R)

                        LI.SubItems.Add(FZ50ArrayList(i).FZ50140R)

                        LI.SubItems.Add(FZ50ArrayList(i).FZ50150R)

                        ' FZ50180R is formatted with the pattern in editSu(0), while the other
                        ' columns are added as they are.
                        LI.SubItems.Add(Format(FZ50ArrayList(i).FZ50180R, editSu(0)))

                        LI.SubItems.Add(FZ50ArrayList(i).FZ50160R)

                        If FZ50ArrayList(i).FZ50060R = 1 Then
                            ' A name is looked up only for rows whose FZ50060R is 1. The row's
                            ' FZ50070R is searched in FT10IndexArray, and a miss (-1) gives an
                            ' empty cell, so every row keeps the same number of subitems.
                            syuWork = FT10IndexArray.IndexOf(FZ50ArrayList(i).FZ50070R)
                            If syuWork <> -1 Then
                                LI.SubItems.Add(FT10ArrayList(syuWork).FT10030R)
                            Else
                                LI.SubItems.Add("")
                            End If

                        Else
                            LI.SubItems.Add("")
                        End If

                        LI.SubItems.Add(FZ50ArrayList(i).FZ50230R)

                        .Items.Add(LI)

                        loopCnt = loopCnt + 1
                        ' Every 300 rows (300, 600, …), pending window messages are processed so
                        ' the form stays responsive, and the wait cursor is set again.
                        If loopCnt >= 300 Then
                            yosuu = loopCnt Mod 300
                            If yosuu = 0 Then
                                System.Windows.Forms.Application.DoEvents()
                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                            End If
                        End If

                    Next

                    ' The view is 14 pixels wider when there are more than 20 rows.
                    If FZ50ArrayList.Count > 20 Then
                        .Width = 719
                    Else
                        .Width = 705
                    End If
                    .Focus()

                End With
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
            syuDispFunc = True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' npView is cleared first, so entries from an earlier call cannot remain. Each step runs only
    ''' if the one before it succeeded.
    ''' </summary>
    Private Function NpShiSyu(ByRef npView As System.Collections.ArrayList) As Boolean
        Dim strSQL As String = Nothing
        Try
            npView.Clear()
            ' Only FT10 rows with FT10010 = '1' are read, ordered by code. The Code and Name
            ' aliases name the result columns that fetchNpSet reads.
            strSQL = "select FT10020 as Code,FT10030 as Name from FT10"
            strSQL &= " where FT10010 = '1'"
            strSQL &= " order by FT10020"
            If FETCHCLS.fetchNpSet(strSQL, npView) Then
                If NpShiSum(npView) Then
                    If viewShiEdit(npView) Then
                        NpShiSyu = True
                    Else
                        ' When editing fails, errProc reports it, and the function returns its
                        ' default of False.
                        errProc("frmNpShiire-NpShiSyu", "データ編集に失敗しました。")
                    End If
                Else
                    NpShiSyu = False
                End If
            Else
                NpShiSyu = False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The result is the success of the fetch. If fromToSet fails, nothing is queried and the
    ''' function returns False.
    ''' </summary>
    Private Function npSyShiSum(ByRef npView As System.Collections.ArrayList) As Boolean
        Dim codeArray As New System.Collections.ArrayList
        Dim ftDate As COMMONMDL.fromToDate = Nothing
        Dim meiArray As New System.Collections.ArrayList
        Dim i As Long = 0
        Dim idx As Long = 0
        Dim toDay As String = Nothing
        Dim strSQL As String = Nothing
        Try
            toDay = selDate()
            If fromToSet(toDay, ftDate) Then
                strSQL = "select * from FZ50"
                strSQL &= " where FZ50010 = '3'"
                ' Single quotes in the dates are doubled so that they stay inside the SQL string
                ' literals. The range runs from ftDate.startDay through today.
                strSQL = strSQL & " and FZ50040 between '" & Replace(ftDate.startDay, "'", "''") & "'"
                strSQL = strSQL & " and '" & Replace(toDay, "'", "''") & "'"
                strSQL = strSQL & " and FZ50060 <> " & 99
                strSQL &= " and FZ50120 <> 'zeicode'"
                npSyShiSum = FETCHCLS.fetchMei(strSQL, meiArray)
                If npSyShiSum Then
                    ' codeArray holds the npView codes in npView order, so an index found in it
                    ' points at the matching npView entry. With duplicate codes, only the first
                    ' one is used.
                    For i = 0 To npView.Count - 1
                        codeArray.Add(npView(i).viewCode)
                    Next
                    For i = 0 To meiArray.Count - 1
                        ' Detail rows whose FZ50120R code is not in npView are skipped.
                        idx = codeArray.IndexOf(meiArray(i).FZ50120R)
                        If idx <> -1 Then
                            ' Type "1" adds and every other type subtracts. For example, a type
                            ' "1" row of 500 dated today adds 500 to both viewdKin and viewmKin. A
                            ' type "2" row of 200 dated earlier in the range subtracts 200 from
                            ' viewmKin only.
                            Select Case meiArray(i).FZ50020R
                                Case "1"
                                    ' The day totals change only when the row's date string
                                    ' exactly equals today, while the period totals take every
                                    ' fetched row.
                                    If toDay = meiArray(i).FZ50040R Then
                                        npView(idx).viewdKin = npView(idx).viewdKin + meiArray(i).FZ50200R
                                        npView(idx).viewdAra = npView(idx).viewdAra + meiArray(i).FZ50220R
                                    End If
                                    npView(idx).viewmKin = npView(idx).viewmKin + meiArray(i).FZ50200R
                                    npView(idx).viewmAra = npView(idx).viewmAra + meiArray(i).FZ50220R
                                Case Else
                                    If toDay = meiArray(i).FZ50040R Then
                                        npView(idx).viewdKin = npView(idx).viewdKin - meiArray(i).FZ50200R
                                        npView(idx).viewdAra = npView(idx).viewdAra - meiArray(i).FZ50220R
                                    End If
                                    npView(idx).viewmKin = npView(idx).viewmKin - meiArray(i).FZ50200R
                                    npView(idx).viewmAra = npView(idx).viewmAra - meiArray(i).FZ50220R
                            End Select
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
