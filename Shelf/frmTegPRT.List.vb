' Reads the FT10 rows whose FT10010 is '1' and lists the records held in tegArray in one of two
' ListViews, choosing mkView or ksView by the selected tab of tgTab. Each row's FZ50070R is
' matched against the FT10020R values so that the matching row's FT10030R can be shown beside it.
' opDay decides whether that looked-up value is the fourth column or the first column. tegArray
' must be filled before the call, and both views are rebuilt from scratch each time.
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Text

Partial Public Class frmTegPRT
    Inherits System.Windows.Forms.Form

#Region "Main Function Region"
    ''' <summary>
    ''' Returns True once the visible list is rebuilt; any failure is rethrown to the caller, so it
    ''' never returns False.
    ''' </summary>
    Private Function tegDispFunc() As Boolean
        Dim numVal, indx As Long
        Dim aryobj As ArrayList
        Dim aryprod As ArrayList
        Dim strSQL As String = Nothing

        Dim newItem As ListViewItem
        Dim i As Integer = 0

        ' aryobj holds the fetched rows and aryprod holds only their FT10020R keys, added in the
        ' same order, so an index found in aryprod also points at the matching row in aryobj.
        aryobj = New ArrayList
        aryprod = New ArrayList
        indx = 0

        Try
''＊商品マスタよりのデータを読み込む！
            strSQL = "select * from FT10 where FT10010 = '1'"
            strSQL &= " order by FT10010"
            ' If the fetch returns False, aryprod stays empty, every lookup below gives -1, and
            ' the looked-up column is left blank.
            If FETCHCLS.fetchFT10(strSQL, aryobj) Then
                For numVal = 0 To aryobj.Count - 1
''＊商品コード作成(SELECT用)
                    aryprod.Add(aryobj(CInt(numVal)).FT10020R)
                Next
            End If

            ' Tab 0 fills mkView and any other tab fills ksView; both branches build the same
            ' eight columns.
            If tgTab.SelectedIndex = 0 Then
                With mkView
                    .Items.Clear()

                    ' With opDay checked, the columns run FZ50240R, FZ50040R, FZ50050R, the
                    ' looked-up FT10030R, then the remaining fields.
                    If opDay.Checked Then
                        For i = 0 To tegArray.Count - 1
                            newItem = New ListViewItem
                            newItem.Text = tegArray(i).FZ50240R
                            newItem.SubItems.Add(tegArray(i).FZ50040R)
                            newItem.SubItems.Add(tegArray(i).FZ50050R)
                            ' IndexOf compares with Equals and returns the first match, so if
                            ' FT10020R is duplicated, the earliest fetched row supplies the value.
                            indx = aryprod.IndexOf(tegArray(i).FZ50070R)
                            If indx <> -1 Then
                                newItem.SubItems.Add(aryobj(CInt(indx)).FT10030R)
                            Else
                                newItem.SubItems.Add("")
                            End If
                            newItem.SubItems.Add(tegArray(i).FZ50120R)
                            ' The "#,##0" format adds thousands separators and drops decimals, so
                            ' 1234567 shows as 1,234,567.
                            newItem.SubItems.Add(Format(tegArray(i).FZ50200R, "#,##0"))
                            newItem.SubItems.Add(tegArray(i).FZ50140R)
                            newItem.SubItems.Add(tegArray(i).FZ50230R)
                            .Items.Add(newItem)
                        Next
                    Else
                        ' Without opDay, the looked-up FT10030R becomes the first column and the
                        ' rest move one place right.
                        For i = 0 To tegArray.Count - 1
                            newItem = New ListViewItem
                            indx = aryprod.IndexOf(tegArray(i).FZ50070R)
                            ' When there is no match, Text keeps the ListViewItem default of an
                            ' empty string, so the column count stays at eight.
                            If indx <> -1 Then
                                newItem.Text = aryobj(CInt(indx)).FT10030R
                            End If
                            newItem.SubItems.Add(tegArray(i).FZ50240R)
                            newItem.SubItems.Add(tegArray(i).FZ50040R)
                            newItem.SubItems.Add(tegArray(i).FZ50050R)
                            newItem.SubItems.Add(tegArray(i).FZ50120R)
                            newItem.SubItems.Add(Format(tegArray(i).FZ50200R, "#,##0"))
                            newItem.SubItems.Add(tegArray(i).FZ50140R)
                            newItem.SubItems.Add(tegArray(i).FZ50230R)
                            .Items.Add(newItem)
                        Next
                    End If
                    .Focus()
                End With
                ' Only the count matters here: 21 or more records set the width to 659, and 20 or
                ' fewer set it to 645.
                If tegArray.Count > 20 Then
                    mkView.Width = 659
                Else
                    mkView.Width = 645
                End If
            Else
                With ksView
                    .Items.Clear()

                    If opDay.Checked Then
                        For i = 0 To tegArray.Count - 1
                            newItem = New ListViewItem
                            newItem.Text = tegArray(i).FZ50240R
                            newItem.SubItems.Add(tegArray(i).FZ50040R)
                            newItem.SubItems.Add(tegArray(i).FZ50050R)
                            indx = aryprod.IndexOf(tegArray(i).FZ50070R)
                            If indx <> -1 Then
                                newItem.SubItems.Add(aryobj(CInt(indx)).FT10030R)
                            Else
                                newItem.SubItems.Add("")
                            End If
                            newItem.SubItems.Add(tegArray(i).FZ50120R)
                            newItem.SubItems.Add(Format(tegArray(i).FZ50200R, "#,##0"))
                            newItem.SubItems.Add(tegArray(i).FZ50140R)
                            newItem.SubItems.Add(tegArray(i).FZ50230R)
                            .Items.Add(newItem)
                        Next
                    Else
                        For i = 0 To tegArray.Count - 1
                            newItem = New ListViewItem
                            indx = aryprod.IndexOf(tegArray(i).FZ50070R)
                            If indx <> -1 Then
                                newItem.Text = aryobj(CInt(indx)).FT10030R
                            End If
                            newItem.SubItems.Add(tegArray(i).FZ50240R)
                            newItem.SubItems.Add(tegArray(i).FZ50040R)
                            newItem.SubItems.Add(tegArray(i).FZ50050R)
                            newItem.SubItems.Add(tegArray(i).FZ50120R)
                            newItem.SubItems.Add(Format(tegArray(i).FZ50200R, "#,##0"))
                            newItem.SubItems.Add(tegArray(i).FZ50140R)
                            newItem.SubItems.Add(tegArray(i).FZ50230R)
                            .Items.Add(newItem)
                        Next
                    End If
                    .Focus()
                End With
                ' This uses the same width rule as mkView, applied to ksView.
                If tegArray.Count > 20 Then
                    ksView.Width = 659
                Else
                    ksView.Width = 645
                End If
            End If

            tegDispFunc = True
        Catch ex As Exception
            ' Rethrowing keeps the original stack trace; views cleared before the failure stay
            ' partly filled.
            Throw
        End Try
    End Function
#End Region

End Class
