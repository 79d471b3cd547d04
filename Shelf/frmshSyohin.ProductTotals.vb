' Accumulates quantity and amount figures from detail rows onto product rows, then rebuilds the
' product list for display. syShiDataSum matches each detail row to a product by code and adds or
' subtracts its figures into period and running totals. syShiEdit drops products that received no
' detail rows and, on the first tab, inserts a department subtotal row after each run of products.
' The two calls are expected in that order, because syShiEdit filters on the syDataCnt that
' syShiDataSum increments. Option Strict Off is what lets the ArrayList items (typed Object) be
' read with late-bound member access such as .syCode and .FZ50120R.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmshSyohin
    Inherits System.Windows.Forms.Form

	'------------------------------------------------------------
	'   商品の数量・金額の集計
	'
	'       引数：FS30ArrayList：Syohinデータセットバインド用
    '             FZ50ArrayList：
	'------------------------------------------------------------
    Private Function syShiDataSum(ByRef FS30ArrayList As ArrayList, ByRef FZ50ArrayList As ArrayList) As Boolean
        ' Changes the FS30ArrayList items in place. Each product gains its matched detail rows'
        ' quantity (FZ50180R) and amount (FZ50200R) in the period totals syMsu/syMuri and in the
        ' running totals syRsu/syRuri.
        Dim fromToDate As COMMONMDL.fromToDate
        Dim syohinArrayList As ArrayList
        Dim Ind As Long
        Dim intInd As Long
        Dim tmpSyohin As String
        Dim intSyInd As Long

        fromToDate = New COMMONMDL.fromToDate
        syohinArrayList = New ArrayList
        intSyInd = 0
        intInd = 0

        Try
            ' fromToSet fills fromToDate from the selected date; when it fails, no totals are
            ' touched and only errProc is called.
            If fromToSet(selDate(), fromToDate) Then
                '商品ＩＤ配列への格納
                For intInd = 0 To FS30ArrayList.Count - 1
                    ' syohinArrayList is built in the same order as FS30ArrayList, so an index
                    ' found in it addresses the same product in FS30ArrayList.
                    syohinArrayList.Add(FS30ArrayList.Item(intInd).syCode)
                Next
                For intInd = 0 To FZ50ArrayList.Count - 1
                    ' IndexOf returns the first match, so if two products share a code only the
                    ' first one receives the detail figures; a detail row whose code is in no
                    ' product is skipped.
                    intSyInd = syohinArrayList.IndexOf(FZ50ArrayList.Item(intInd).FZ50120R)
                    If intSyInd <> -1 Then
                        ' A detail row whose FZ50020R is "1" adds its figures; any other value
                        ' subtracts them. For example, quantities 5 ("1") and 2 (other) net to 3.
                        If FZ50ArrayList.Item(intInd).FZ50020R = "1" Then
                            ' Only rows dated inside startDay..endDay, inclusive at both ends,
                            ' count toward the period totals; the running totals below take every
                            ' matched row regardless of date.
                            If FZ50ArrayList.Item(intInd).FZ50040R >= fromToDate.startDay And _
                               FZ50ArrayList.Item(intInd).FZ50040R <= fromToDate.endDay Then
                                FS30ArrayList.Item(intSyInd).syMsu += FZ50ArrayList.Item(intInd).FZ50180R
                                FS30ArrayList.Item(intSyInd).syMuri += FZ50ArrayList.Item(intInd).FZ50200R
                            End If

                            FS30ArrayList.Item(intSyInd).syRsu += FZ50ArrayList.Item(intInd).FZ50180R
                            FS30ArrayList.Item(intSyInd).syRuri += FZ50ArrayList.Item(intInd).FZ50200R
                        Else
                            If FZ50ArrayList.Item(intInd).FZ50040R >= fromToDate.startDay And _
                               FZ50ArrayList.Item(intInd).FZ50040R <= fromToDate.endDay Then
                                FS30ArrayList.Item(intSyInd).syMsu -= FZ50ArrayList.Item(intInd).FZ50180R
                                FS30ArrayList.Item(intSyInd).syMuri -= FZ50ArrayList.Item(intInd).FZ50200R
                            End If

                            FS30ArrayList.Item(intSyInd).syRsu -= FZ50ArrayList.Item(intInd).FZ50180R
                            FS30ArrayList.Item(intSyInd).syRuri -= FZ50ArrayList.Item(intInd).FZ50200R
                        End If
                        ' Counts every matched row, added or subtracted, so a product whose rows
                        ' net to zero still has a nonzero count and is kept by syShiEdit.
                        FS30ArrayList.Item(intSyInd).syDataCnt += 1
                    End If
                Next
            Else
                errProc("frmshSyohin-syShiDataSum", "集計日付範囲取得に失敗しました")
            End If
            Return True
            'Catch 例外がスローされた場合の処理
        Catch ex As Exception
            ' Rethrowing keeps the original exception for the caller; this function does no
            ' recovery of its own.
            Throw
        End Try

    End Function

	'------------------------------------------------------------
	'   商品データの編集
	'
	'       引数：FS30ArrayList：Syohinデータセットバインド用
	'------------------------------------------------------------
    Private Function syShiEdit(ByRef FS30ArrayList As ArrayList) As Boolean
        ' Replaces the contents of FS30ArrayList with the filtered product rows and, on the first
        ' tab, with department subtotal rows placed between them.
        Dim sySyohinArrayList As ArrayList
        Dim sySagyoArrayList As ArrayList
        Dim wkSyIndex As Integer
        Dim Ind As Long
        Dim intInd As Integer
        Dim wkMuri As Long
        Dim wkRuri As Long
        Dim bunCodeArrayList As ArrayList
        Dim tmpBunCode As String
        Dim tmpIndex As String
        Dim resBunInd As Long
        Dim newSyohin As Syohin
        Dim wkSyohin As Syohin
        Dim bunArrayList As ArrayList
        Dim bunIndex As Long

        sySyohinArrayList = New ArrayList
        wkSyIndex = 0
        intInd = 0
        wkMuri = 0
        wkRuri = 0
        sySagyoArrayList = New ArrayList
        bunIndex = 0
        bunArrayList = New ArrayList
        bunCodeArrayList = New ArrayList
        resBunInd = 0
        tmpBunCode = Nothing
        tmpIndex = Nothing

        Try
            ' An empty list is returned unchanged, before any master query is run.
            If FS30ArrayList.Count = 0 Then
                Return True
            End If


            '作業名を取得するため作業マスタ検索
            tmpIndex = "select * from FS40 order by FS40010"
            ' FS40ArrayList is filled here and read later for subtotal names; a failed fetch
            ' returns False and leaves FS30ArrayList untouched.
            If Not fetchFS40(tmpIndex, FS40ArrayList) Then
                Return False
            End If
            ' sySagyoArrayList mirrors FS40ArrayList by index, so a code position found in it can
            ' be used directly as an FS40ArrayList index.
            For intInd = 0 To FS40ArrayList.Count - 1
                sySagyoArrayList.Add(FS40ArrayList.Item(intInd).FS40010R)
            Next

            '部門の合計値を取得
            If bunKeiAdd(FS30ArrayList, bunArrayList) Then
                ' bunCodeArrayList mirrors bunArrayList by index, so a department code's position
                ' gives its total row. If bunKeiAdd fails, both stay empty and no subtotal rows
                ' are produced.
                For intInd = 0 To bunArrayList.Count - 1
                    bunCodeArrayList.Add(bunArrayList.Item(intInd).bunCd)
                Next
            End If

            ' Products with syDataCnt 0 (no matched detail rows) are left out; the rest are copied
            ' into new Syohin objects before FS30ArrayList is cleared.
            For wkSyIndex = 0 To FS30ArrayList.Count - 1
                If FS30ArrayList.Item(wkSyIndex).syDataCnt <> 0 Then
                    newSyohin = New Syohin
                    newSyohin.syCode = FS30ArrayList.Item(wkSyIndex).syCode
                    newSyohin.syName = FS30ArrayList.Item(wkSyIndex).syName
                    newSyohin.syBunCode = FS30ArrayList.Item(wkSyIndex).syBunCode
                    newSyohin.syMsu = FS30ArrayList.Item(wkSyIndex).syMsu
                    newSyohin.syMuri = FS30ArrayList.Item(wkSyIndex).syMuri
                    newSyohin.syMara = FS30ArrayList.Item(wkSyIndex).syMara
                    newSyohin.syRsu = FS30ArrayList.Item(wkSyIndex).syRsu
                    newSyohin.syRuri = FS30ArrayList.Item(wkSyIndex).syRuri
                    newSyohin.syRara = FS30ArrayList.Item(wkSyIndex).syRara
                    newSyohin.syDataCnt = FS30ArrayList.Item(wkSyIndex).syDataCnt
                    wkMuri += FS30ArrayList.Item(wkSyIndex).syMuri
                    wkRuri += FS30ArrayList.Item(wkSyIndex).syRuri
                    sySyohinArrayList.Add(newSyohin)
                End If
            Next
            '取得した配列をクリア
            FS30ArrayList.Clear()
            '部門
            If shSyPage.SelectedIndex = 0 Then
                '合計行の作成
                For wkSyIndex = 0 To sySyohinArrayList.Count - 1
                    ' Control break on syBunCode, which assumes rows of one department are
                    ' contiguous; otherwise a department gets several subtotal rows. For example,
                    ' A(01), B(01), C(02) yields A, B, subtotal 01, C, and then subtotal 02 after
                    ' the loop.
                    If tmpBunCode = Nothing Then
                        tmpBunCode = sySyohinArrayList.Item(wkSyIndex).syBunCode
                    ElseIf tmpBunCode <> sySyohinArrayList.Item(wkSyIndex).syBunCode Then
                        ' A subtotal row is emitted for the department just finished only if
                        ' bunKeiAdd produced a total for that code.
                        resBunInd = bunCodeArrayList.IndexOf(tmpBunCode)
                        If resBunInd <> -1 Then
                            wkSyohin = New Syohin
                            ' The department code is looked up among FS40 codes; with no match,
                            ' the subtotal row keeps no name but still carries the totals.
                            bunIndex = sySagyoArrayList.IndexOf(tmpBunCode)
                            wkSyohin.syCode = Nothing
                            wkSyohin.syBunCode = tmpBunCode
                            If bunIndex <> -1 Then
                                ' The label pads the code to three characters; code "10" gives
                                ' "(10 " followed by the FS40020R name and ")". Subtotal rows have
                                ' syCode Nothing and no quantities or syDataCnt.
                                wkSyohin.syName = "(" & tmpBunCode.PadRight(3) & FS40ArrayList.Item(bunIndex).FS40020R & ")"
                            End If
                            wkSyohin.syMuri = bunArrayList.Item(resBunInd).bunMuri
                            wkSyohin.syMara = bunArrayList.Item(resBunInd).bunMara
                            wkSyohin.syRuri = bunArrayList.Item(resBunInd).bunRuri
                            wkSyohin.syRara = bunArrayList.Item(resBunInd).bunRara
                            FS30ArrayList.Add(wkSyohin)
                        End If
                        ' The new department code becomes the break key before its first product
                        ' is added below.
                        tmpBunCode = sySyohinArrayList.Item(wkSyIndex).syBunCode
                    End If
                    ' Every product row is appended after any subtotal emitted for it, so each
                    ' subtotal follows its department's products.
                    newSyohin = New Syohin
                    newSyohin.syCode = sySyohinArrayList.Item(wkSyIndex).syCode
                    newSyohin.syName = sySyohinArrayList.Item(wkSyIndex).syName
                    newSyohin.syBunCode = sySyohinArrayList.Item(wkSyIndex).syBunCode
                    newSyohin.syMsu = sySyohinArrayList.Item(wkSyIndex).syMsu
                    newSyohin.syMuri = sySyohinArrayList.Item(wkSyIndex).syMuri
                    newSyohin.syMara = sySyohinArrayList.Item(wkSyIndex).syMara
                    newSyohin.syRsu = sySyohinArrayList.Item(wkSyIndex).syRsu
                    newSyohin.syRuri = sySyohinArrayList.Item(wkSyIndex).syRuri
                    newSyohin.syRara = sySyohinArrayList.Item(wkSyIndex).syRara
                    newSyohin.syDataCnt = sySyohinArrayList.Item(wkSyIndex).syDataCnt
                    FS30ArrayList.Add(newSyohin)
                Next
                '最終部門のデータ作成
                resBunInd = bunCodeArrayList.IndexOf(tmpBunCode)
                ' The loop only emits a subtotal when the code changes, so the last department's
                ' subtotal has to be added here.
                If resBunInd <> -1 Then
                    wkSyohin = New Syohin
                    bunIndex = sySagyoArrayList.IndexOf(tmpBunCode)
                    wkSyohin.syCode = Nothing
                    wkSyohin.syBunCode = tmpBunCode
                    If bunIndex <> -1 Then
                        wkSyohin.syName = "(" & tmpBunCode.PadRight(3) & FS40ArrayList.Item(bunIndex).FS40020R & ")"
                    End If
                    wkSyohin.syMuri = bunArrayList.Item(resBunInd).bunMuri
                    wkSyohin.syMara = bunArrayList.Item(resBunInd).bunMara
                    wkSyohin.syRuri = bunArrayList.Item(resBunInd).bunRuri
                    wkSyohin.syRara = bunArrayList.Item(resBunInd).bunRara
                    FS30ArrayList.Add(wkSyohin)
                End If
            Else
                ' On the other tabs, the filtered products are copied back with no subtotal rows.
                For wkSyIndex = 0 To sySyohinArrayList.Count - 1
                    newSyohin = New Syohin
                    newSyohin.syCode = sySyohinArrayList.Item(wkSyIndex).syCode
                    newSyohin.syName = sySyohinArrayList.Item(wkSyIndex).syName
                    newSyohin.syBunCode = sySyohinArrayList.Item(wkSyIndex).syBunCode
                    newSyohin.syMsu = sySyohinArrayList.Item(wkSyIndex).syMsu
                    newSyohin.syMuri = sySyohinArrayList.Item(wkSyIndex).syMuri
                    newSyohin.syMara = sySyohinArrayList.Item(wkSyIndex).syMara
                    newSyohin.syRsu = sySyohinArrayList.Item(wkSyIndex).syRsu
                    newSyohin.syRuri = sySyohinArrayList.Item(wkSyIndex).syRuri
                    newSyohin.syRara = sySyohinArrayList.Item(wkSyIndex).syRara
                    newSyohin.syDataCnt = sySyohinArrayList.Item(wkSyIndex).syDataCnt
                    FS30ArrayList.Add(newSyohin)
                Next
            End If

            Return True
            'Catch 例外がスローされた場合の処理
        Catch ex As Exception
            ' Exceptions propagate unchanged; FS30ArrayList may already be cleared or partly
            ' rebuilt at that point.
            Throw
        End Try

    End Function

End Class
