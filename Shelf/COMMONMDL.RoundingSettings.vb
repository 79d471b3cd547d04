' Turns short code strings into tax labels and rounding letters, returns the module values
' FC00290Z, FC00300Z and FC00310Z, selects one of three option buttons on frmInpDen from a code,
' and checks whether lists of totals contain anything to print. With Option Strict Off, the print
' checks read members of ArrayList items by late binding, so each item must expose those members
' at run time. Every method rethrows any exception unchanged, leaving error handling to the
' caller.
Option Strict Off
Option Explicit On

Partial Module COMMONMDL

    Public Function SyzeiName(ByVal zeiKub As String) As String
        Dim zei_br As String = Nothing
        Try

            ' Codes other than "1" to "4", including Nothing, yield a single space rather than
            ' Nothing, so callers always get a string back.
            If zeiKub = "1" Then
                zei_br = "外税"
            ElseIf zeiKub = "2" Then
                zei_br = "内税"
            ElseIf zeiKub = "3" Then
                zei_br = "軽減"
            ElseIf zeiKub = "4" Then
                zei_br = "非課税"
            Else
                zei_br = " "
            End If
            Return zei_br

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function 取引先税端数処理(ByVal str税端数 As String) As String
        Dim typ_br As String = Nothing '取引先マスタ税端数
        Dim str税処理 As String

        取引先税端数処理 = Nothing
        Try
            ' A single space or "000" is treated as unset and falls back to FC00290Z, the same
            ' value 金額端数 returns; for example "000" with FC00290Z set to "2" ends as "C".
            If str税端数 = " " Or str税端数 = "000" Then
                typ_br = FC00290Z
            Else
                typ_br = str税端数
            End If

            ' Only "1" and "2" are mapped explicitly; every other value, including an unexpected
            ' fallback value, becomes "U".
            If typ_br = "1" Then
                str税処理 = "R"
            ElseIf typ_br = "2" Then
                str税処理 = "C"
            Else
                str税処理 = "U"
            End If
            Return str税処理

        Catch ex As Exception
            Throw
        End Try

    End Function


    Public Function 金額端数() As String
        Dim tiff As String = Nothing

        Try
            ' 金額端数, 在庫端数 and 在庫評価 pass their module values through without checking or converting
            ' them.
            tiff = FC00290Z
            Return tiff

        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function 在庫端数() As String
        Dim tiff As String = Nothing
        Try
            tiff = FC00300Z
            Return tiff

        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function 在庫評価() As String
        Dim tiff As String = Nothing
        Try
            tiff = FC00310Z
            Return tiff

        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Sub trKubSet(ByVal strKub As String)
        Try

            ' Any code except "1" or "2", including Nothing, checks opNebiki, so an unknown code
            ' silently selects that option.
            If strKub = "1" Then
                frmInpDen.opUri.Checked = True
            ElseIf strKub = "2" Then
                frmInpDen.opHen.Checked = True
            Else
                frmInpDen.opNebiki.Checked = True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "印刷対象データチェック部品"
    '***********************************************************************************
    '　関数名　：Public Function blnTkPrt(ByRef tkDataR As ArrayList) As boolean
    '
    '　機能　　：得意先データにデータがあるかチェック
    '　返り値　：True：データあり　False：データなし
    '　引数　　　(i ) ByRef tkDataR As ArrayList：得意先データ
    '***********************************************************************************
    Public Function blnTkPrt(ByRef tkDataR As ArrayList) As Boolean
        Dim intCnt As Integer = 0
        Dim intMax As Integer = 0

        Try
            ' A Nothing list throws at Count and is rethrown; an empty list returns False before
            ' the loop.
            intMax = tkDataR.Count - 1
            If intMax < 0 Then
                blnTkPrt = False
                Exit Function
            End If

            For intCnt = 0 To tkDataR.Count - 1
                ' An item counts only if at least one of these values is non-zero; for items
                ' (0,0,0) then (0,500,0), the scan returns True at the second item.
                If tkDataR.Item(intCnt).tkRuri <> 0 Or _
                   tkDataR.Item(intCnt).tkRara <> 0 Or _
                   tkDataR.Item(intCnt).tkDataCnt <> 0 Then
                    blnTkPrt = True
                    Exit Function
                End If
            Next
            ' If no item qualifies, the function exits without an assignment and returns the
            ' Boolean default, False.
            Exit Function
        Catch ex As Exception

            Throw

        End Try
    End Function
#End Region


#Region "印刷対象データチェック部品"
    '***********************************************************************************
    '　関数名　：Public Function blnKaiPrt(ByRef shimeDataR As ArrayList) As boolean
    '
    '　機能　　：買掛集計データにデータがあるかチェック
    '　返り値　：True：データあり　False：データなし
    '　引数　　　(i ) ByRef shimeDataR As ArrayList：買掛集計データ
    '***********************************************************************************
    Public Function blnKaiPrt(ByRef shimeDataR As ArrayList) As Boolean
        Dim intCnt As Integer = 0
        Dim intMax As Integer = 0

        Try
            intMax = shimeDataR.Count - 1
            If intMax < 0 Then
                blnKaiPrt = False
                Exit Function
            End If

            For intCnt = 0 To shimeDataR.Count - 1
                ' Same rule as blnTkPrt across five members; one non-zero member in any single
                ' item is enough to return True.
                If shimeDataR.Item(intCnt).kaizZan <> 0 Or _
                   shimeDataR.Item(intCnt).kaiNyu <> 0 Or _
                   shimeDataR.Item(intCnt).kaiUri <> 0 Or _
                   shimeDataR.Item(intCnt).kaiZei <> 0 Or _
                   shimeDataR.Item(intCnt).kaiDataCnt <> 0 Then
                    blnKaiPrt = True
                    Exit Function
                End If
            Next
            ' Reaching here means every item was all zeros, so the default False is returned.
            Exit Function
        Catch ex As Exception

            Throw

        End Try
    End Function
#End Region

#Region "印刷対象データチェック部品"
    '***********************************************************************************
    '　関数名　：Public Function blnSyPrt(ByRef syDataR As ArrayList) As boolean
    '
    '　機能　　：商品データにデータがあるかチェック
    '　返り値　：True：データあり　False：データなし
    '　引数　　　(i ) ByRef syDataR As ArrayList：商品データ
    '***********************************************************************************
    Public Function blnSyPrt(ByRef syDataR As ArrayList) As Boolean
        Dim intCnt As Integer = 0
        Dim intMax As Integer = 0

        Try
            intMax = syDataR.Count - 1
            If intMax < 0 Then
                blnSyPrt = False
                Exit Function
            End If

            For intCnt = 0 To syDataR.Count - 1
                ' Same check as blnTkPrt, using the sy members; the first qualifying item ends the
                ' scan early.
                If syDataR.Item(intCnt).syRuri <> 0 Or _
                   syDataR.Item(intCnt).syRara <> 0 Or _
                   syDataR.Item(intCnt).syDataCnt <> 0 Then
                    blnSyPrt = True
                    Exit Function
                End If
            Next
            ' When nothing qualifies, the function falls through to the Boolean default, False.
            Exit Function
        Catch ex As Exception

            Throw

        End Try
    End Function
#End Region


End Module
