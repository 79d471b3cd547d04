Option Strict Off
Option Explicit On

Imports DAO
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Net


Partial Module COMMONMDL
    Public Declare Function GetSystemMenu Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal bRevert As Long) As IntPtr
    Public Declare Function RemoveMenu Lib "user32.dll" (ByVal hMenu As IntPtr, ByVal nPosition As Long, ByVal wFlags As Long) As Long
    Public Const SC_CLOSE As Long = &HF060&
    Public Const MF_BYCOMMAND As Long = &H0&
    Public blnSearchFlag As Boolean

    Public FC00180Z As String       '製品名
    Public FC00190Z As Single       '仕切り
    Public FC00210Z As String       '列設定
    Public FC00220Z As Single       '幅
    Public FC00230Z As Single       '上置き
    Public FC00250Z As String       'スーパー張
    Public FC00260Z As Single       '上置き
    Public FC00270Z As Single       '値
    Public FC00240K As String       '明細ｽｷｯﾌﾟ
    Public FC00040Z As String
    Public FC00050Z As String
    Public FC00060Z As String
    Public FC00200Z As String
    Public FC00280Z As String
    Public FC00290Z As String
    Public FC00300Z As String
    Public FC00310Z As String
    Public FC00320Z As String
    Public chkTr As Boolean         '科目のチェック 
    Public chkSy As Boolean         '商品のチェック
    Public selTr As Integer         '科目の選択合計機能
    Public selSy As Integer         '商品の選択合計機能
    Public tanaNen As String        '棚の年月保持用
    Public tanaMonth As String        '棚の年月保持用
    Public tanaKey As Integer       '棚の旬区間
    Public fromCode As String       '科目検索のFROM
    Public toCode As String         '科目検索のTO

    Public Const xlLandscape As Integer = 2
    Public Const xlCenter As Integer = -4108
    Public Const xlRight As Integer = -4152
    Public Const xlLeft As Integer = -4131
    Public Const xlPageBreakManual As Integer = -4135
    Public Const xlContinuous As Integer = 1
    Public Const xlThin As Integer = 2
    Public Const xlEdgeLeft As Integer = 7
    Public Const xlEdgeRight As Integer = 10
    Public Const xlEdgeTop As Integer = 8
    Public Const xlEdgeBottom As Integer = 9
    Public Const xlManual As Integer = -4135
    Public Const xlPie As Integer = 5
    Public Const xlColumnClustered As Integer = 51
    Public Const xlConeBarClustered As Integer = 102
    Public Const xlLineMarkers As Integer = 65
    Public Const lastDay As String = "31"
    Public blnPassRet As Boolean

    Public SaveDenDate(1) As String   '伝票日付
    Public SaveSyCode(1, 9) As String '商品コード
    Public SaveSu(1, 9) As Single     '数量
    Public SaveTanka(1, 9) As Single  '単価
    Public SaveGenka(1, 9) As Single  '原価
    Public SaveKin(1, 9) As Long      '金額
    '書式の作成
    Public sMark As String = "/"

    Public setMonth() As String = _
    {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"}


    Public 分類ExistCheckData As New System.Collections.ArrayList

    Public Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" _
      (ByVal lpAppName As String, _
       ByVal lpKeyName As String, _
       <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpString As String, _
       ByVal lpFileName As String) As Integer

    Public Declare Function GetPrivateProfileString Lib "KERNEL32.DLL" _
    Alias "GetPrivateProfileStringA" _
    (ByVal lpAppName As String, _
     ByVal lpKeyName As String, _
     ByVal lpDefValue As String, _
     ByVal lpReturnedString As String, _
     ByVal nSize As Integer, _
     ByVal lpFileName As String) As Integer

    '------------------------------------------------------------------------
    '   機能 ： INIファイルの値の読込（戻り：取得したパラメータ）
    '   引数 ： セクション名，キー名，パラメータ，作成ファイル
    '------------------------------------------------------------------------
    '
    Public Function IniFileRead(ByVal SecName As String, ByVal KeyName As String, ByVal DefValue As String, _
                                ByVal Filename As String) As String

        Dim wTempString As String = Space(255)
        Dim RtCode As Integer
        RtCode = GetPrivateProfileString(SecName, KeyName, DefValue, wTempString, Len(wTempString), Filename)
        IniFileRead = Left(wTempString, InStr(wTempString, Chr(0)) - 1)

    End Function

    '------------------------------------------------------------------------
    '   機能 ： INIファイルの値の書込
    '   引数 ： セクション名，キー名，パラメータ，作成ファイル
    '------------------------------------------------------------------------
    '
    Public Sub IniFileWrite(ByVal SecName As String, ByVal KeyName As String, ByVal Param As String, ByVal Filename As String)
        Dim RtCode As Integer
        RtCode = WritePrivateProfileString(SecName, KeyName, Param, Filename)

    End Sub
    ''' <summary>
    '''　エラーログを出力
    ''' </summary>
    Public Sub errProc(ByVal errMsg As String, ByVal errDescription As String)
        If errMsg <> Nothing Or errDescription <> Nothing Then
            MsgBox(errDescription, MsgBoxStyle.Information, errMsg)
            errLog_Write(errMsg, errDescription)
            End
        End If
    End Sub

    Private Sub errLog_Write(ByVal errMsg As String, _
                               ByVal errDescription As String)

        On Error GoTo ErrHandler

        Dim fso As New Scripting.FileSystemObject
        Dim WritableLogFile As Scripting.TextStream
        If fso.FileExists(FETCHCLS.GetAppPath() & "\err.Log") = False Then
            WritableLogFile = fso.CreateTextFile(FETCHCLS.GetAppPath() & "\err.Log", True, False)
            WritableLogFile.Close()
        End If

        WritableLogFile = fso.OpenTextFile(FETCHCLS.GetAppPath() & "\err.Log", Scripting.IOMode.ForAppending, False, Scripting.Tristate.TristateFalse)
        WritableLogFile.WriteLine(Now() & ":" & errMsg & ":" & errDescription)
        WritableLogFile.Close()
        WritableLogFile = Nothing
        fso = Nothing
        Exit Sub
ErrHandler:
        Resume Next
    End Sub
    ''' <summary>
    '''　パスとファイル名を結合し返す
    ''' </summary>
    ''' <param name="strPath" >パス名</param>
    ''' <param name="strFileName" >ファイル名</param>
    ''' <returns>strPath + strFileName : パスとファイル名を結合したもの</returns>
    Public Function filePathName(ByVal strPath As String, ByVal strFileName As String) As String

        Dim strBuf As String = Nothing

        Try
            If Right(strPath, 1) = "\" Then
                strBuf = strPath & strFileName
            Else
                strBuf = strPath & "\" & strFileName
            End If

            filePathName = strBuf
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    '''　指定された文字列が配列中に存在するか？
    ''' </summary>
    ''' <param name="usrId" >検索する文字列</param>
    ''' <param name="csvData" >配列１次元</param>
    ''' <returns>True:存在する、False:存在しない</returns>
    Public Function loginDataCheck(ByVal usrId As String, ByVal csvData() As String) As Boolean
        Dim blnRtn As Boolean
        Dim data As String
        Dim i As Long = 0

        Try
            For Each data In csvData
                If data = Trim(usrId) Then
                    blnRtn = True
                    GoTo Pass1
                End If
            Next
Pass1:
            loginDataCheck = blnRtn
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    '''　Byte配列を文字列に変換
    ''' </summary>
    Public Sub cvByteToString(ByVal byteData() As Byte, ByRef csvData() As String)
        Dim bdata As String = Nothing

        Try
            bdata = System.Text.Encoding.GetEncoding(932).GetString(byteData)
            csvData = VB.Split(bdata, vbCrLf)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetWebFile(ByVal url As String) As Byte()
        Dim objStream As IO.Stream = Nothing
        Dim objResponse As Net.WebResponse = Nothing

        Try
            Dim inetUri As New Uri(url)
            Dim destinationData(-1) As Byte
            Dim objRequest As Net.WebRequest = CType(System.Net.HttpWebRequest.Create(url), Net.HttpWebRequest)
            CType(objRequest, Net.HttpWebRequest).UserAgent = "Mozilla/4.0 (compatible; MSIE 6.0; Windows XP)"
            CType(objRequest, Net.HttpWebRequest).Headers.Add("Accept-Language", "ja")

            objResponse = objRequest.GetResponse()
            objStream = objResponse.GetResponseStream
            Dim dataLength As Integer
            Dim destIndex As Integer = 0
            Do
                Dim sourceData(102400 - 1) As Byte
                '指定されたデータバイト数を1つのチャンクに読み込む
                dataLength = objStream.Read(sourceData, 0, sourceData.Length)
                If dataLength > 0 Then
                    ReDim Preserve destinationData(destIndex + dataLength - 1)
                    If dataLength <> sourceData.Length Then
                        ReDim Preserve sourceData(dataLength - 1)
                    End If
                    '現在の宛先バイト配列の末尾にコピー
                    sourceData.CopyTo(destinationData, destIndex)
                    destIndex += dataLength
                End If
            Loop While dataLength > 0

            GetWebFile = destinationData
        Catch ex As Exception
            Throw (ex)
        Finally
            If objStream IsNot Nothing Then
                objStream.Close()
                objStream = Nothing
            End If
            If objResponse IsNot Nothing Then
                objResponse.Close()
                objResponse = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    '''     暦を瑞暦に変換する
    ''' </summary>
    Public Function cnvReki(ByVal accDate As String) As String
        Dim tVal() As String = {}
        Dim buf As String = Nothing

        Try
            If reKi() Then
                buf = accDate
            Else
                tVal = VB.Split(Replace(accDate, genGo, ""), sMark)
                If UBound(tVal) = 2 Then
                    buf = genGo() & CDbl(tVal(0)) - CInt(rCnv()) & sMark & tVal(1) & sMark & tVal(2)
                Else
                    buf = genGo() & CDbl(tVal(0)) - CInt(rCnv()) & sMark & tVal(1)
                End If
            End If
            cnvReki = buf
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''     瑞暦を暦に変換する
    ''' </summary>
    Public Function cnvSeireki(ByVal accDate As String) As String
        Dim tVal() As String = {}
        Dim buf As String = Nothing
        Dim genVal As String

        Try
            If accDate = Nothing Then
                buf = Nothing
            ElseIf reKi() Then
                buf = accDate
            Else
                tVal = VB.Split(accDate, sMark)
                genVal = Replace(tVal(0), genGo, "")
                If UBound(tVal) = 2 Then
                    buf = CInt(genVal) + CInt(rCnv()) & sMark & tVal(1) & sMark & tVal(2)
                Else
                    buf = CInt(genVal) + CInt(rCnv()) & sMark & tVal(1)
                End If
            End If
            cnvSeireki = buf
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''     西暦の年度登録チェック
    ''' </summary>
    ''' <returns>True      :西暦
    '''             False   :和暦(昭和)</returns>
    Public Function reKi() As Boolean
        Try
            If FC00040Z = "1" Then
                reKi = True
                Exit Function
            ElseIf FC00040Z = "2" Then
                reKi = False
                Exit Function
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''     和暦から暦への変換値を設定する
    ''' </summary>
    Public Function rCnv() As String
        Dim rconv As String = Nothing

        Try
            rconv = FC00050Z
            rCnv = rconv
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''     元号を返す
    ''' </summary>
    Public Function genGo() As String
        Dim tGen As String = Nothing

        Try
            tGen = FC00060Z
            genGo = tGen
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''     Sybコードの残高計算分岐
    ''' </summary>
    ''' <param name="sycode"></param>
    ''' <returns>True ：消費税のレコード
    '''             False：該当なし</returns>
    Public Function isZei(ByVal sycode As String) As Boolean
        Try
            If sycode = "zeicode" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function setChar(ByVal inpChar As String) As String
        Dim cc As String = Nothing

        Try
            If inpChar = Nothing Then
                cc = " "
            Else
                cc = Trim(inpChar)
            End If
            setChar = cc
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub UnSetClass(ByVal UnSetObj As Object)
        If Not UnSetObj Is Nothing Then
            UnSetObj = Nothing
        End If
    End Sub

    ''' <summary>
    '''　伝票登録の入力テキストをクリアする
    ''' </summary>
    ''' <param name="clrSw" >科目コードをクリアする場合TRUE</param>
    Public Function shifrmClear(Optional ByVal clrSw As Boolean = False) As Boolean
        Dim cnt As Integer = 0

        Try

            With frmInpDen
                If clrSw = True Then
                    .txtTrCode.Text = Nothing  '科目コード
                    .txtTrName.Text = Nothing  '科目名
                    .txtTrShime.Text = Nothing  '相手科目
                    .txtTrYaku.Text = Nothing  '摘要
                    .txtTrZei.Text = Nothing  '内・外税
                End If

                '商品
                For cnt = 1 To 10
                    With .shiPage
                        .Controls.Item("shiSyCode" & cnt).Text = Nothing  '商品コード
                        .Controls.Item("shiSyName" & cnt).Text = Nothing  '商品名
                        .Controls.Item("shiKikaku" & cnt).Text = Nothing  '規格
                        .Controls.Item("shiSu" & cnt).Text = Nothing  '数量
                        .Controls.Item("shiTan" & cnt).Text = Nothing  '単位
                        .Controls.Item("shiTanKa" & cnt).Text = Nothing  '単価
                        .Controls.Item("shiKin" & cnt).Text = Nothing  '金額
                        .Controls.Item("shiZei" & cnt).Text = Nothing  '消費税額
                        .Controls.Item("shiTana" & cnt).Text = Nothing  '棚
                    End With

                Next cnt
                .shiBikoh.Text = Nothing    '摘要欄
                .shiSkei.Text = Nothing     '商品計
                .shiZei.Text = Nothing      '商品消費税
                .shiGkei.Text = Nothing     '計 
                .txt仕入税率.Text = Nothing     '税率 
            End With
            shifrmClear = True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''　伝票登録　仮伝のテキストをクリアする
    ''' </summary>
    Public Function harfrmClear(Optional ByVal clrSw = False) As Boolean
        Dim cnt As Integer = 0
        Try
            With frmInpDen
                If clrSw = True Then
                    .txtTrCode.Text = Nothing  '科目コード
                    .txtTrName.Text = Nothing  '科目名
                    .txtTrShime.Text = Nothing  '相手科目
                    .txtTrYaku.Text = Nothing  '摘要
                    .txtTrZei.Text = Nothing  '内・外税
                End If

                For cnt = 1 To 8
                    With frmInpDen.harPage
                        .Controls.Item("harBikoh" & cnt).Text = Nothing
                        .Controls.Item("harKin" & cnt).Text = 0
                    End With
                Next cnt
                With .harGp
                    .Controls.Item("harTgDate").Text = Nothing
                    .Controls.Item("harTgNo").Text = Nothing
                    .Controls.Item("harTgBkName").Text = Nothing
                End With
            End With
            harfrmClear = True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''　仕入伝票のテキストをクリアする
    ''' </summary>
    ''' <param name="clrSw" >科目コードをクリアする場合TRUE</param>
    Public Function syuTxtClear(Optional ByVal clrSw As Boolean = False) As Boolean
        Dim cnt As Integer = 0

        Try
            syuTxtClear = True

            If clrSw = True Then  '科目コード
                With frmInpDen
                    .txtTrCode.Text = Nothing  '科目コード
                    .txtTrName.Text = Nothing  '科目名
                    .txtTrShime.Text = Nothing  '相手科目
                    .txtTrYaku.Text = Nothing  '摘要
                    .txtTrZei.Text = Nothing  '内・外税
                End With
            End If

            '商品
            For cnt = 1 To 10
                With frmInpDen.syuPage
                    .Controls.Item("syuSyCode" & cnt).Text = Nothing  '商品コード
                    .Controls.Item("syuSyName" & cnt).Text = Nothing  '商品名
                    .Controls.Item("syuKikaku" & cnt).Text = Nothing  '規格
                    .Controls.Item("syuSu" & cnt).Text = Nothing  '数量
                    .Controls.Item("syuTan" & cnt).Text = Nothing  '単価
                    .Controls.Item("syuTana" & cnt).Text = Nothing  '棚
                    .Controls.Item("syuBikoh" & cnt).Text = Nothing  '摘要欄
                End With
            Next cnt
        Catch ex As Exception
            syuTxtClear = False
        End Try
    End Function
    ''' <summary>
    '''　伝票番号をディスプレイ
    ''' </summary>
    Public Function denNoDisp() As Boolean
        Dim cnt As Integer = 0
        Dim buf As Long = Nothing

        buf = FETCHCLS.GetDenNo(frmInpDen.DenTab.SelectedIndex)
        Try
            If (buf) <> -1 Then
                frmInpDen.txtDenNo.Text = String.Format("{0:D10}", buf)
                denNoDisp = True
            Else
                denNoDisp = False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''　日付型から単月の開始日と終了日を返す
    ''' </summary>
    ''' <param name="inpDate" >日付型文字列</param>
    ''' <param name="ftoDay" >開始日、終了日を返す</param>
    ''' <returns>True  :検索OK
    '''         False :検索不可  </returns>
    Public Function fromToShime(ByVal inpDate As String, ByRef ftoDay As fromToDate) As Boolean
        Dim buf() As String = New String() {}
        Dim buf1() As String = New String() {}

        Try
            '各月の終了日設定
            Const lastDay As String = "31"
            buf = New String() _
            { _
            lastDay, "29", lastDay, "30", lastDay, "30", lastDay, lastDay, "30", lastDay, "30", lastDay _
            }
            buf1 = VB.Split(inpDate, sMark, -1)

            buf(1) = leapyear(buf1(0))
            If Right(inpDate, 2) = lastDay Then
                ftoDay.startDay = buf1(0) & sMark
                ftoDay.startDay = ftoDay.startDay & buf1(1) & sMark
                ftoDay.startDay = ftoDay.startDay & "01"
                ftoDay.endDay = buf1(0) & sMark
                ftoDay.endDay = ftoDay.endDay & buf1(1) & sMark
                ftoDay.endDay = ftoDay.endDay & buf(CInt(buf1(1)) - 1)
            Else
                ftoDay.startDay = DateAdd("m", -1, inpDate)
                ftoDay.startDay = DateAdd("d", 1, ftoDay.startDay)
                ftoDay.endDay = inpDate

            End If
            fromToShime = True

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''　検索の開始日と終了日を設定する
    ''' </summary>
    ''' <param name="inpDate" >日付型文字列</param>
    ''' <param name="ftoDay" >開始日、終了日を返す</param>
    ''' <returns>True  :検索OK
    '''         False :検索不可  </returns>
    Public Function fromToSet(ByVal inpDate As String, ByRef ftoDay As fromToDate) As Boolean
        Dim buf() As String = New String() {}
        Dim buf1() As String = New String() {}
        Dim TorH As String = Nothing

        Try
            buf1 = VB.Split(inpDate, sMark, -1)
            If FC00280Z = lastDay Then
                buf = New String() _
                     {lastDay, "29", lastDay, "30", lastDay, "30", lastDay, lastDay, "30", lastDay, "30", lastDay}
                buf(1) = leapyear(buf1(0))
                ftoDay.startDay = buf1(0) & sMark
                ftoDay.startDay = ftoDay.startDay & buf1(1) & sMark
                ftoDay.startDay = ftoDay.startDay & "01"
                ftoDay.endDay = buf1(0) & sMark
                ftoDay.endDay = ftoDay.endDay & buf1(1) & sMark
                ftoDay.endDay = ftoDay.endDay & buf(CInt(buf1(1)) - 1)
            Else

                TorH = buf1(0) & sMark & buf1(1) & sMark & FC00280Z

                If UBound(buf1) = 2 Then
                    If buf1(2) <= FC00280Z Then
                        '前月
                        TorH = DateAdd("m", -1, TorH)
                    End If
                Else
                    '前月
                    TorH = DateAdd("m", -1, TorH)
                End If

                ftoDay.startDay = DateAdd("d", 1, TorH)

                If UBound(buf1) = 2 Then
                    If buf1(2) > FC00280Z Then
                        '当年度始まり
                        ftoDay.endDay = DateAdd("m", 1, buf1(0) & sMark & buf1(1) & sMark & FC00280Z)
                    Else
                        ftoDay.endDay = buf1(0) & sMark & buf1(1) & sMark & FC00280Z
                    End If
                Else
                    '前年度始まり
                    ftoDay.endDay = buf1(0) & sMark & buf1(1) & sMark & FC00280Z
                End If
            End If

            fromToSet = True

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    '''　元帳の期間指定：開始年月の開始日から終了年月の終了日までを返す
    ''' </summary>
    ''' <param name="nen" >開始年（コンボの表示）</param>
    ''' <param name="toNen" >終了年（コンボの表示）</param>
    ''' <param name="ftoDay" >開始日、終了日を返す</param>
    Public Function 元帳startEnd(ByVal nen As String, ByVal month As String, ByVal toNen As String, ByVal toMonth As String, ByRef ftoDay As fromToDate) As Boolean
        Dim wkDate As New fromToDate
        Try
            If fromToSet(cnvSeireki(nen & sMark & month), wkDate) = False Then Return False
            ftoDay.startDay = wkDate.startDay
            If fromToSet(cnvSeireki(toNen & sMark & toMonth), wkDate) = False Then Return False
            ftoDay.endDay = wkDate.endDay
            元帳startEnd = True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''　期首月の開始日から指定月の終了日までを返す（累計用）
    ''' </summary>
    ''' <param name="inpDate" >西暦の年月（yyyy/mm）</param>
    ''' <param name="ftoDay" >開始日、終了日を返す</param>
    ''' <param name="sw" >呼出し元はすべてFalse</param>
    Public Function fromToEnd(ByVal inpDate As String, ByRef ftoDay As fromToDate, ByVal sw As Boolean) As Boolean
        Dim buf1() As String = VB.Split(inpDate, sMark, -1)
        Dim wkDate As New fromToDate
        Try
            '期首月（決算月の翌月）
            If fromToSet(Format(DateAdd("m", 1 - CInt(keiM(buf1(1))), buf1(0) & sMark & buf1(1) & sMark & "01"), "yyyy/MM"), wkDate) = False Then Return False
            ftoDay.startDay = wkDate.startDay
            If fromToSet(inpDate, wkDate) = False Then Return False
            ftoDay.endDay = wkDate.endDay
            fromToEnd = True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''　２月の日数を返す（閏年：29、平年：28）
    ''' </summary>
    ''' <param name="inpNen" >年（西暦または元号付きの表示年）</param>
    Public Function leapyear(ByVal inpNen As String) As Integer
        Dim nen As Integer
        Try
            If reKi() Or IsNumeric(inpNen) Then
                nen = CInt(inpNen)
            Else
                nen = CInt(Replace(inpNen, genGo, "")) + CInt(rCnv())
            End If
            If Date.IsLeapYear(nen) Then
                leapyear = 29
            Else
                leapyear = 28
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''　年コンボに最初の伝票の年から翌年までをセットし、日付の年を選択する
    ''' </summary>
    ''' <param name="inpDate" >日付（Nothing：今日）</param>
    ''' <param name="cnvSw" >西暦の日付を表示形式に変換する場合TRUE</param>
    ''' <param name="tgSw" >手形期日：西暦で今年から５年先までの場合TRUE</param>
    Public Function setNen(ByVal cmb As ComboBox, ByVal inpDate As String, ByVal cnvSw As Boolean, ByVal tgSw As Boolean) As Boolean
        Dim fromNen As Integer = Today.Year
        Dim toNen As Integer = Today.Year + 1
        Dim selNen As String
        Dim i As Integer
        Try
            If inpDate = Nothing Then
                inpDate = Format(Today, "yyyy/MM/dd")
                cnvSw = True
            End If
            If cnvSw And Not tgSw Then inpDate = cnvReki(inpDate)
            selNen = VB.Split(inpDate, sMark)(0)
            If tgSw Then
                toNen = Today.Year + 5
            ElseIf FS50FirstDate <> Nothing Then
                fromNen = Math.Min(fromNen, CInt(VB.Left(FS50FirstDate, 4)))
            End If
            cmb.Items.Clear()
            For i = fromNen To toNen
                If tgSw Or reKi() Then
                    cmb.Items.Add(CStr(i))
                Else
                    cmb.Items.Add(genGo() & (i - CInt(rCnv())))
                End If
            Next
            If cmb.Items.IndexOf(selNen) < 0 Then cmb.Items.Insert(0, selNen)
            cmb.SelectedIndex = cmb.Items.IndexOf(selNen)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''　月コンボをセットし、日付の月を選択する
    ''' </summary>
    Public Function setMdate(ByVal cmb As ComboBox, ByVal inpDate As String, ByVal cnvSw As Boolean) As Boolean
        Try
            If inpDate = Nothing Then inpDate = Format(Today, "yyyy/MM/dd")
            cmb.Items.Clear()
            cmb.Items.AddRange(setMonth)
            cmb.SelectedIndex = cmb.Items.IndexOf(VB.Split(inpDate, sMark)(1))
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''　日コンボに日付の月の日数分をセットし、日付の日を選択する
    ''' </summary>
    ''' <param name="inpDate" >西暦の日付（Nothing：今日）</param>
    Public Function setDay(ByVal cmb As ComboBox, ByVal inpDate As String) As Boolean
        Dim buf() As String
        Dim i As Integer
        Try
            If inpDate = Nothing Then inpDate = Format(Today, "yyyy/MM/dd")
            buf = VB.Split(inpDate, sMark)
            cmb.Items.Clear()
            For i = 1 To Date.DaysInMonth(CInt(buf(0)), CInt(buf(1)))
                cmb.Items.Add(Format(i, "00"))
            Next
            cmb.SelectedIndex = cmb.Items.IndexOf(VB.Left(buf(2), 2))
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''　空の文字列をスペースにする
    ''' </summary>
    Public Function spaceSet(ByVal inpChar As String) As String
        If Trim(inpChar) = Nothing Then
            spaceSet = " "
        Else
            spaceSet = inpChar
        End If
    End Function
    ''' <summary>
    '''　数値をSQLの値にする（空は0）
    ''' </summary>
    Public Function zeroSet(ByVal inpVal As Long) As String
        zeroSet = CStr(inpVal)
    End Function
    Public Function SngzeroSet(ByVal inpChar As String) As String
        If IsNumeric(inpChar) Then
            SngzeroSet = CSng(inpChar).ToString(Globalization.CultureInfo.InvariantCulture)
        Else
            SngzeroSet = "0"
        End If
    End Function
    ''' <summary>
    '''　伝票明細の符号（仕入：1、返品・値引：-1）
    ''' </summary>
    Public Function cmpMark(ByVal denKub As String, ByVal trKub As String) As Integer
        If (denKub = "3" Or denKub = "1") And (trKub = "2" Or trKub = "3") Then
            cmpMark = -1
        Else
            cmpMark = 1
        End If
    End Function
    ''' <summary>
    '''　期首からの経過月数
    ''' </summary>
    Public Function keiM(ByVal inpMonth As String) As String
        keiM = CStr(((CInt(inpMonth) - CInt(FC00240K) + 11) Mod 12) + 1)
    End Function
    ''' <summary>
    '''　伝票の退避データをクリアする
    ''' </summary>
    Public Function clrSaveData() As Boolean
        Dim i As Integer
        Dim j As Integer
        For i = 0 To 1
            SaveDenDate(i) = Nothing
            For j = 0 To 9
                SaveSyCode(i, j) = Nothing
                SaveSu(i, j) = 0
                SaveTanka(i, j) = 0
                SaveGenka(i, j) = 0
                SaveKin(i, j) = 0
            Next
        Next
        clrSaveData = True
    End Function
End Module
