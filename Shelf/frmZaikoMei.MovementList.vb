' Fills meiView with a carried-forward row followed by one row per FZ50ArrayList entry. Reference
' records from toriDataSet are indexed by their FT10020R key so each movement row can show a
' matching FT10030R value. Detail rows keep a running balance that starts at the carried quantity
' and moves by each row's quantity according to its FZ50010R and FZ50020R codes. The flag FC00310Z
' chooses whether prices come from zaikoTanka or the entry's zaiIdoTanka.
Option Strict Off
Option Explicit On
Partial Public Class frmZaikoMei
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Only item 0 of zaikoArrayList is read. Returns True even when FZ50ArrayList is empty,
	''' leaving meiView untouched; exceptions are rethrown, so False is never returned.
	''' </summary>
	Private Function meiDisp(ByRef zaikoArrayList As System.Collections.ArrayList) As Boolean
		Try
			' Double keeps enough significant digits for long runs of movements in the
			' balance.
			Dim dbl_ZaiGaku As Double
			' Running balance shown on each detail row, starting at zaiTasu + zaiKuri.
			Dim dbl_ZaiTotal As Double
			
			Dim intCount As Integer
			' With strShouhin, holds the previous detail row's FZ50050R and FZ50020R so a repeated
			' group shows its name and number only once.
			Dim lngSyukei As Long
			Dim lngShubetu As Long
			Dim sngSyukei As Single
			Dim strShouhin As String
			Dim sngTanka As Single
			Dim lngZaikoGk As Long
			Dim sngZaiko As Single
			Dim asiIRC As New System.Collections.ArrayList
			Dim asiSHR As New System.Collections.ArrayList
			Dim strSHR As String
			Dim blnRet As Boolean
			
			If FZ50ArrayList.Count > 0 Then
				
				blnRet = toriDataSet(asiIRC, asiSHR)
				
				Dim IRCRecno As New System.Collections.ArrayList
				Dim SHRRecno As New System.Collections.ArrayList
				Dim lngNum As Long
				Dim intNum As Integer
				
				' Items are Object, so .FT10020R is late-bound under Option Strict Off. The
				' parallel key lists let IndexOf return a position that is then read from asiIRC
				' or asiSHR.
				For lngNum = 0 To asiIRC.Count - 1
					IRCRecno.Add(asiIRC.Item(lngNum).FT10020R)
				Next 
				For lngNum = 0 To asiSHR.Count - 1
					SHRRecno.Add(asiSHR.Item(lngNum).FT10020R)
				Next 
				
				
				
				Dim listMeisaiItem As System.Windows.Forms.ListViewItem
				With meiView
					.Items.Clear()
					
                    ' sngZan is not a local, so the carried quantity outlives this call.
                    sngZan = zaikoArrayList.Item(0).zaiTasu + zaikoArrayList.Item(0).zaiKuri
					
					'繰越在庫()
                    dbl_ZaiTotal = zaikoArrayList.Item(0).zaiTasu + zaikoArrayList.Item(0).zaiKuri
					
					' Column layout: blank text, two blanks, label in column 3, two blank quantity
					' columns, quantity in column 6, amount in column 7.
					listMeisaiItem = New System.Windows.Forms.ListViewItem
                    listMeisaiItem.SubItems.Add("")
                    listMeisaiItem.SubItems.Add("")

                    If FC00310Z = "1" Then
                        dbl_ZaiGaku = zaikoTanka(0, zaikoArrayList)
                    Else
                        dbl_ZaiGaku = zaikoArrayList.Item(0).zaiIdoTanka
                    End If

                    Dim tanKei As String

                    tanKei = Nothing
                    If FC00310Z = "1" Then
                        tanKei = "【前月繰越】"
                    Else
                        tanKei = "【前月繰越】" & "(評価単価:" & Format(dbl_ZaiGaku, "#####0.00") & ")"
                    End If

                    listMeisaiItem.SubItems.Add(tanKei)

                    listMeisaiItem.SubItems.Add("")
                    listMeisaiItem.SubItems.Add("")
                    listMeisaiItem.SubItems.Add(Format(sngZan, editSu(0)))

                    ' Recomputed through zaikoTanka for every flag value, but only the "1" branch
                    ' uses it; otherwise the amount is priced at zaiIdoTanka, matching the label.
                    dbl_ZaiGaku = zaikoTanka(0, zaikoArrayList)
                    If FC00310Z = "1" Then
                        lngZaikoGk = cmpDec(sngZan, dbl_ZaiGaku)
                    Else
                        lngZaikoGk = cmpDec(sngZan, zaikoArrayList.Item(0).zaiIdoTanka)
                    End If
                    ' {0,11:#,##0} right-aligns in 11 characters with separators, so 1234567
                    ' becomes "  1,234,567".
                    listMeisaiItem.SubItems.Add("(繰越金額;" & String.Format("{0,11:#,##0}", lngZaikoGk) & ")")
                    .Items.Add(listMeisaiItem)
					
					For intCount = 0 To FZ50ArrayList.Count - 1
						listMeisaiItem = New System.Windows.Forms.ListViewItem
                        ' Rows with FZ50060R = 99 reuse the carry row layout, with an amount from
                        ' cmpDec of FZ50180R and FZ50190R; they leave the balance and grouping
                        ' variables unchanged and never get the last-row colour.
                        If FZ50ArrayList.Item(intCount).FZ50060R = 99 Then
                            listMeisaiItem.SubItems.Add("")
                            listMeisaiItem.SubItems.Add("")
                            listMeisaiItem.SubItems.Add(FZ50ArrayList.Item(intCount).FZ50230R)
                            listMeisaiItem.SubItems.Add("")
                            listMeisaiItem.SubItems.Add("")
                            listMeisaiItem.SubItems.Add(Format(FZ50ArrayList.Item(intCount).FZ50180R, editSu(0)))
                            lngZaikoGk = cmpDec(FZ50ArrayList.Item(intCount).FZ50180R, FZ50ArrayList.Item(intCount).FZ50190R)
                            listMeisaiItem.SubItems.Add("(在庫金額;" & String.Format("{0,11:#,##0}", lngZaikoGk) & ")")
                            .Items.Add(listMeisaiItem)
                        Else
                            '伝票番号が異なる
                            If strShouhin <> FZ50ArrayList.Item(intCount).FZ50020R _
                                Or lngSyukei <> FZ50ArrayList.Item(intCount).FZ50050R Then
                                '品種名
                                listMeisaiItem.Text = FZ50ArrayList.Item(intCount).FZ50030R
                                '集計No 
                                listMeisaiItem.SubItems.Add(FZ50ArrayList.Item(intCount).FZ50050R)
                                lngSyukei = FZ50ArrayList.Item(intCount).FZ50050R
                                strShouhin = FZ50ArrayList.Item(intCount).FZ50020R
                            Else
                                '品種名

                                listMeisaiItem.Text = ""
                                '集計伝票no

                                listMeisaiItem.SubItems.Add("")
                            End If
                            '取引先名
                            listMeisaiItem.SubItems.Add(kName(FZ50ArrayList.Item(intCount).FZ50010R, FZ50ArrayList.Item(intCount).FZ50020R))
                            '発注伝票no
                            If FZ50ArrayList.Item(intCount).FZ50070R <> " " Then
                                strSHR = Nothing
                                ' Code "5" rows search the asiSHR keys, all others the asiIRC
                                ' keys; a key not found leaves strSHR as Nothing, reset above so
                                ' no earlier row's value carries over.
                                If FZ50ArrayList.Item(intCount).FZ50010R = "5" Then
                                    intNum = SHRRecno.IndexOf(FZ50ArrayList.Item(intCount).FZ50070R)
                                    If intNum <> -1 Then
                                        strSHR = asiSHR.Item(intNum).FT10030R
                                    End If
                                Else
                                    intNum = IRCRecno.IndexOf(FZ50ArrayList.Item(intCount).FZ50070R)
                                    If intNum <> -1 Then
                                        strSHR = asiIRC.Item(intNum).FT10030R
                                    End If
                                End If
                                listMeisaiItem.SubItems.Add(strSHR)
                            Else
                                listMeisaiItem.SubItems.Add("")
                            End If

                            ' Column 4 holds quantities added to the balance, column 5 those
                            ' subtracted. With a carried 100 and cmpMark returning 1, a "3" row of
                            ' 20 shows 20 in column 4 and balance 120; a following "5"/"2" row of
                            ' 5 shows 5 in column 5 and balance 115. Other codes add neither
                            ' column, so the balance moves into column 4.
                            Select Case FZ50ArrayList.Item(intCount).FZ50010R
                                Case "1"
                                    '入庫()
                                    listMeisaiItem.SubItems.Add("")
                                    ' cmpMark multiplies the quantity both in the shown figure and
                                    ' in the balance, so its sign sets the direction.
                                    listMeisaiItem.SubItems.Add(Format(cmpMark(FZ50ArrayList.Item(intCount).FZ50010R, FZ50ArrayList.Item(intCount).FZ50020R) * FZ50ArrayList.Item(intCount).FZ50180R, editSu(0)))
                                    dbl_ZaiTotal = dbl_ZaiTotal - (cmpMark(FZ50ArrayList.Item(intCount).FZ50010R, FZ50ArrayList.Item(intCount).FZ50020R) * FZ50ArrayList.Item(intCount).FZ50180R)
                                Case "3"
                                    '払出()
                                    listMeisaiItem.SubItems.Add(Format(cmpMark(FZ50ArrayList.Item(intCount).FZ50010R, FZ50ArrayList.Item(intCount).FZ50020R) * FZ50ArrayList.Item(intCount).FZ50180R, editSu(0)))
                                    dbl_ZaiTotal = dbl_ZaiTotal + (cmpMark(FZ50ArrayList.Item(intCount).FZ50010R, FZ50ArrayList.Item(intCount).FZ50020R) * FZ50ArrayList.Item(intCount).FZ50180R)
                                    listMeisaiItem.SubItems.Add("")
                                Case "5"
                                    ' These use FZ50180R without cmpMark; other FZ50020R values
                                    ' add no quantity columns.
                                    Select Case FZ50ArrayList.Item(intCount).FZ50020R
                                        Case "1"
                                            '棚卸増()
                                            listMeisaiItem.SubItems.Add(Format(FZ50ArrayList.Item(intCount).FZ50180R, editSu(0)))
                                            dbl_ZaiTotal = dbl_ZaiTotal + FZ50ArrayList.Item(intCount).FZ50180R
                                            listMeisaiItem.SubItems.Add("")
                                        Case "2"
                                            '棚卸減()
                                            listMeisaiItem.SubItems.Add("")
                                            listMeisaiItem.SubItems.Add(Format(FZ50ArrayList.Item(intCount).FZ50180R, editSu(0)))
                                            dbl_ZaiTotal = dbl_ZaiTotal - FZ50ArrayList.Item(intCount).FZ50180R
                                    End Select
                            End Select
                            '在庫数
                            listMeisaiItem.SubItems.Add(Format(dbl_ZaiTotal, editSu(0)))
                            listMeisaiItem.SubItems.Add(FZ50ArrayList.Item(intCount).FZ50230R)
                            If intCount = FZ50ArrayList.Count - 1 Then
                                listMeisaiItem.BackColor = System.Drawing.Color.AliceBlue
                            End If
                            .Items.Add(listMeisaiItem)
                        End If
                    Next 

                    ' The count includes the carry row, so 14 movements already give the 779
                    ' width.
                    If FZ50ArrayList.Count + 1 >= 15 Then
                        Me.meiView.Width = 779
                    Else
                        Me.meiView.Width = 765
                    End If

                End With
                
            End If
            'FO編集
            meiDisp = True
        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace.
            Throw
        End Try
    End Function
End Class
