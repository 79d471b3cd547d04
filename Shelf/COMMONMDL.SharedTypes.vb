' Holds shared enums and record structures, plus helpers that read or fill the slip-input form and
' the master forms. reDispFS47 fetches product data, writes a unit price into each of the ten slip
' rows, then runs reCmp and totalCmp using the date from denInpDate. Both tax helpers choose a
' rate by comparing the slip date string against the FC00250Z and FC00210Z start dates, in that
' order. cmp売上原価 derives a unit cost and rounds it to two decimals in the way FC00300Z selects.
Option Strict Off
Option Explicit On
Imports System.Math

Partial Module COMMONMDL
  ''' <summary>
  ''' Members count up from 1, so fetchBackAll is 2, fetchNext is 3 and fetchNextAll is 4.
  ''' </summary>
  Public Enum DataSw As Integer
    fetchBack = 1
    fetchBackAll
    fetchNext
    fetchNextAll
  End Enum

  ''' <summary>
  ''' nSw takes the value 2, following uSw.
  ''' </summary>
  Public Enum DenSw As Integer
    uSw = 1  '登録更新モード
    nSw
  End Enum

  Public Structure trInfo
    Dim tkCode As String
    Dim tkName As String
    Dim tkShime As String
    Dim tkYaku As String
    Dim tkZei As String
    Dim tkAdr1 As String
    Dim tkAdr2 As String
    Dim tkTel As String
    Dim tkMail As String
    Dim tanCode As String
    Dim tanName As String
    Dim tkKh As String
    Dim tkZh As String
  End Structure

  Public Structure syInfo
    Dim SyCode As String
    Dim SyName As String
    Dim SyKikaku As String
    Dim SyTani As String
    ''' <summary>
    ''' The price and cost are Single; every other member here is a String.
    ''' </summary>
    Dim SyTanka As Single
    Dim SyGenka As Single
    Dim SyZei As String
    Dim SyTana As String
  End Structure

  ''' <summary>
  ''' Both ends of the range are kept as strings, not Date values.
  ''' </summary>
  Public Structure fromToDate
    Dim startDay As String
    Dim endDay As String
  End Structure

  ''' <summary>
  ''' Returns 0 if FC00300Z is not "1", "2" or "3", because sngLmt単価計算 is only set inside those
  ''' cases.
  ''' </summary>
  Private Function cmp売上原価(ByVal sng仕入金額 As Single, ByVal sng売上原価合計 As Single, ByVal sng仕入数量 As Single, ByVal sng売上数量 As Single, Optional ByVal cmpSw As Boolean = True) As Single
    Dim sngLmt単価計算 As Single
    Dim sng単価 As Single

    sng単価 = 0
    Try
      If cmpSw = True Then
        ' Both differences must be nonzero, so equal quantities never cause a division by zero and
        ' simply leave the price at 0.
        If sng仕入金額 - sng売上原価合計 <> 0 And sng仕入数量 - sng売上数量 <> 0 Then
          '（仕入金額-売上原価合計）/（仕入数量-売上数量）
          sng単価 = (sng仕入金額 - sng売上原価合計) / (sng仕入数量 - sng売上数量)
        End If
      Else
        If sng仕入金額 <> 0 And sng仕入数量 <> 0 Then
          sng単価 = sng仕入金額 / sng仕入数量
        End If
      End If

      ' Each case scales to cents, adjusts, truncates with Fix and scales back. For 100/3 =
      ' 33.333, "1" gives 33.33, "2" gives 33.34 and "3" gives 33.33.
      Select Case FC00300Z
        Case "1"
          ' For a negative price the 0.5 is subtracted instead, so -33.335 becomes -33.34 and
          ' halves round away from zero.
          If sng単価 > 0 Then
            sng単価 = sng単価 * 100
            sng単価 = sng単価 + 0.5
            sng単価 = Fix(sng単価)
            sngLmt単価計算 = sng単価 / 100
          Else
            sng単価 = sng単価 * 100
            sng単価 = sng単価 - 0.5
            sng単価 = Fix(sng単価)
            sngLmt単価計算 = sng単価 / 100
          End If
        Case "2"
          sng単価 = sng単価 * 100
          ' Adding 0.99 before Fix rounds positive prices up: 12.341 gives 1234.1 + 0.99 =
          ' 1235.09, which truncates to 12.35.
          sng単価 = sng単価 + 0.99
          sng単価 = Fix(sng単価)
          sngLmt単価計算 = sng単価 / 100
        Case "3"
          sng単価 = sng単価 * 100
          sng単価 = Fix(sng単価)
          sngLmt単価計算 = sng単価 / 100
      End Select
    Catch ex As Exception
      Throw
    End Try
    Return sngLmt単価計算  '成功の場合
  End Function

  ''' <summary>
  ''' Returns True even when a step fails, because failures are only reported through errProc. Only
  ''' an exception stops it from returning.
  ''' </summary>
  Public Function reDispFS47(ByVal tkCode As String) As Boolean
    '============================================================================================================
    '機能      :打込伝票において再計算の実行と同時に再表示する
    '           ：FT47のデータをベースに新たに検索処理を行う
    'IN        :なし
    'OUT       :なし
    '============================================================================================================
    Dim Pos As Long
    Dim strSQL As String = Nothing
    Dim List47 As New ArrayList
    Dim List30 As New ArrayList
    Dim baseList1 As New System.Collections.ArrayList  'コードのリスト
    Dim baseList2 As New System.Collections.ArrayList '表示されているコレクションリスト
    Dim i As Integer
    Dim syIndex As Long = 0

    Try
      '砂時計開始
      Cursor.Current = Cursors.WaitCursor

      strSQL = "select * from FS30 order by FS30010"

      ' List30 and List47 are filled by this call. The customer code is passed so that the List47
      ' rows can depend on it.
      If FETCHCLS.fetch商品データ(frmInpDen.DenTab.SelectedIndex, strSQL, List30, tkCode, List47) Then
        ' The lookup lists copy the key of each row in order, so an index found in a lookup list
        ' also addresses the matching row in List30 or List47.
        For i = 0 To List30.Count - 1
          baseList2.Add(List30.Item(i).FS30010R)
        Next

        For i = 0 To List47.Count - 1
          baseList1.Add(List47.Item(i).FT47020R)
        Next

        With frmInpDen
          For i = 1 To 10
            ' Rows with an empty product code are left unchanged.
            If Not .shiPage.Controls.Item("shiSyCode" & i).Text = Nothing Then
              ' A List47 match takes priority. The List30 price is only used when the code is
              ' absent from List47, and a code found in neither list keeps its current price.
              syIndex = baseList1.IndexOf(.shiPage.Controls.Item("shiSyCode" & i).Text)
              If Not syIndex = -1 Then
                .shiPage.Controls.Item("shiTanka" & i).Text = Format(List47.Item(syIndex).FT47040R, "#####0.00")
              Else
                Pos = baseList2.IndexOf(.shiPage.Controls.Item("shiSyCode" & i).Text)
                If Not Pos = -1 Then
                  .shiPage.Controls.Item("shiTanka" & i).Text = Format(List30.Item(Pos).FS30080R, "#####0.00")
                End If
              End If
            End If
          Next
        End With
        ' Totals are only computed when the recalculation succeeds, and they use the slip date
        ' from denInpDate.
        If reCmp() = True Then
          '合計計算ルーチン
          If Not totalCmp(frmInpDen.DenTab.SelectedIndex, denInpDate()) = True Then
            errProc("COMMONMDL-reDispFT47", "合計計算に失敗しました")
          End If
        Else
          errProc("COMMONMDL-reDispFT47", "再計算に失敗しました")
        End If
      Else
        errProc("COMMONMDL-reDispFT47", "商品データ取得に失敗しました")
      End If

      '砂時計終了
      Cursor.Current = Cursors.Default
      Return True
    Catch
      Throw
    End Try

  End Function

  Public Function denInpDate() As String
    '================================================================================
    '機能      ：伝票の取引日付を取得する
    'IN        ：なし
    'OUT       ：伝票の取引日付（文字列）
    '備考      ：
    '================================================================================
    Dim strDenDate As String = Nothing
    Try
      '伝票日付の年月日を取得し、ひとつにする（８桁）
      strDenDate = frmInpDen.cmbNen.Text & sMark
      strDenDate = strDenDate & frmInpDen.cmbMonth.Text & sMark
      strDenDate = strDenDate & frmInpDen.cmbDay.Text

      '西暦変換を行う
      strDenDate = cnvSeireki(strDenDate)
      Return strDenDate
    Catch
      Throw
    End Try

  End Function

  Public Function dbOpt() As Boolean
    '===============================================================================================================
    '機能      ：DBを最適化する
    'ＩＮ      ：なし
    'ＯＵＴ     ：終了時 True
    '備考      ：
    '===============================================================================================================
    Dim strDbPath As String = Nothing

    Try
      Cursor.Current = Cursors.WaitCursor ''砂時計開始

      ' A backslash is added only when the path does not already end with one, so the file name is
      ' never joined with a doubled separator.
      If Not FETCHCLS.GetPath() = Nothing Then
        If Right(FETCHCLS.GetPath(), 1) = "\" Then
          strDbPath = FETCHCLS.GetPath() & "zk.mdb"
        Else
          strDbPath = FETCHCLS.GetPath() & "\zk.mdb"
        End If
      End If

      ' When GetPath returns nothing, no optimization is attempted and the function still returns
      ' True.
      If Not strDbPath = Nothing Then
        If Not FETCHCLS.mdbOpt(strDbPath) = True Then
          errProc("COMMONMDL-dbOpt", "データベース最適化に失敗しました")
        End If
      End If

      Return True

    Catch
      Throw
    Finally
      ' Running this in Finally restores the cursor even when an exception propagates.
      Cursor.Current = Cursors.Default ''砂時計終了
    End Try

  End Function

  Public Function 取引先税通知Int() As String
    '========================================================================================================
    '機能      ：取引先の税通知処理を文字列から数字に変換する
    'ＩＮ      ：なし
    'ＯＵＴ     ：処理終了データ
    '備考      ：
    '========================================================================================================
    Dim strRtn As String = Nothing
    Try
      '文字列を数字に変換
      If frmInpDen.txtTrZei.Text = "伝票" Then
        strRtn = "1"
      ElseIf frmInpDen.txtTrZei.Text = "請求" Then
        strRtn = "2"
      Else
        strRtn = "3"
      End If
      Return strRtn
    Catch
      Throw
    End Try

  End Function

  Public Function sortKeySet() As String
    '================================================================================
    '機能      :商品マスタデータのソート時にソートキーをセットする
    'IN        :なし
    'OUT       :テーブルレコードソート用キー
    '================================================================================
    Try
      ' Tab 2 sorts on two columns. Any other tab index returns Nothing.
      If frmMT30.selTab.SelectedIndex = 0 Then '品名
        sortKeySet = "FS30010"
        Exit Function
      ElseIf frmMT30.selTab.SelectedIndex = 1 Then '売上
        sortKeySet = "FS30040"
      ElseIf frmMT30.selTab.SelectedIndex = 2 Then '仕入
        sortKeySet = "FS30020,FS30010"
      End If
    Catch
      Throw
    End Try
  End Function

  Public Function sortKeySetMT10() As String
    '================================================================================
    '機能      :取引先マスタデータのソート時にソートキーをセットする
    'IN        :なし
    'OUT       :テーブルレコードソート用キー
    '備考      :
    '================================================================================
    Dim ColField(-1) As String   'ワークスペース補足情報
    Try
      sortKeySetMT10 = Nothing
      ''取引先コードでソート
      If frmMT10.cmbJyo.Text = "コード" Then
        sortKeySetMT10 = "FT10020"
        Exit Function

      ElseIf frmMT10.cmbJyo.Text = "フリガナ" Then
        sortKeySetMT10 = "FT10040"
      End If
    Catch
      Throw
    End Try

  End Function
  Private Function 税抜金額計算(ByVal strDenDate As String, ByVal str税区分 As String, ByVal 仕入金額 As Long) As Long
    '================================================================================
    'タイトル : 税抜金額計算
    '機能     :
    '           ：仕入金額から税抜金額を計算する
    'ＩＮ     : ByVal strDenDate As String
    '         : ByVal str税区分 As String
    '         : ByVal 仕入金額 As Long
    'ＯＵＴ    : Long :税抜金額
    '備考     :
    '履歴     :2014変更仕様
    '================================================================================
    Dim curZei(1) As Double
    Dim dblZei As Single = 0
    Try
      ' The FC00250Z setting wins when it is a valid date, its rate is nonzero and the slip date
      ' is not earlier. The dates are compared as strings, so both must use the same fixed-width
      ' format.
      If IsDate(FC00250Z) = True And FC00260Z <> 0 And strDenDate >= FC00250Z Then
        curZei(0) = FC00260Z / 100
        curZei(1) = FC00270Z / 100
      ElseIf IsDate(FC00210Z) = True And FC00220Z <> 0 And strDenDate >= FC00210Z Then
        curZei(0) = FC00220Z / 100
        curZei(1) = FC00230Z / 100
      Else
        ' When neither configured date applies, the rate falls back to 0.08 from the fixed date
        ' onward and 0.05 before it.
        If strDenDate >= "2014/04/01" Then
          curZei(0) = 0.08
        Else
          curZei(0) = 0.05
        End If
      End If
      ' Only division "2" is reduced. The Double quotient is converted to Long by rounding, so
      ' 1080 at 0.08 gives 1000 and 1000 gives 926.
      If str税区分 = "2" Then
        Return 仕入金額 / (1 + curZei(0))
      Else
        Return 仕入金額
      End If
    Catch
      Throw
    End Try

  End Function
  ''' <summary>
  ''' Uses the same rate selection as 税抜金額計算, but keeps fractions as Single and tests for "外"
  ''' instead of "2".
  ''' </summary>
  Public Function 税抜単価計算(ByVal strDenDate As String, ByVal str税区分 As String, ByVal 仕入単価 As Single) As Single
    '================================================================================
    'タイトル : 税抜単価計算
    '機能     :
    '           : 仕入単価から税抜単価を計算する　参照　COMMONMDL
    'ＩＮ     : ByVal strDenDate As String
    '         : ByVal str税区分 As String
    '         : 仕入単価 as Single
    'ＯＵＴ    : 税抜単価(Single)
    '備考     :
    '履歴     :2014変更仕様
    '================================================================================
    Dim curZei(1) As Double
    Dim dblZei As Single = 0
    Try
      If IsDate(FC00250Z) = True And FC00260Z <> 0 And strDenDate >= FC00250Z Then
        curZei(0) = FC00260Z / 100
        curZei(1) = FC00270Z / 100
      ElseIf IsDate(FC00210Z) = True And FC00220Z <> 0 And strDenDate >= FC00210Z Then
        curZei(0) = FC00220Z / 100
        curZei(1) = FC00230Z / 100
      Else
        If strDenDate >= "2014/04/01" Then
          curZei(0) = 0.08
        Else
          curZei(0) = 0.05
        End If
      End If
      ' For example, 108 at 0.08 gives 100. Any other division value returns the price unchanged.
      If str税区分 = "外" Then
        Return 仕入単価 / (1 + curZei(0))
      Else
        Return 仕入単価
      End If
    Catch
      Throw
    End Try

  End Function
End Module
