' Holds plain record classes nested in FETCHCLS, plus shared helpers that build SQL text for the
' slip-entry form and fill the database-property form. The slip helpers read controls on frmInpDen
' directly. DenTab's selected tab picks which FD00 counter column denNoUpdSQL and denNoSQL use.
' 商品台帳更新SQL turns up to ten detail rows into a batch of FT47 insert and update statements joined
' by semicolons, and uses syArrayCheck to skip repeated product codes. propertySet fills
' frmProperty from the database file itself and from counts and date ranges read through
' mdbDataCnt and mdbDataDate, which each open the database, run one query and close it again
' through the Db and rs variables they share.
Option Strict Off
Option Explicit On
Imports System.IO

Partial Public Class FETCHCLS

    Public Class FC00TYPE
        Public FC00010R As String
        Public FC00020R As Long
        Public FC00030R As Long
        Public FC00040R As String
        Public FC00050R As String
        Public FC00060R As String
        Public FC00070R As String
        Public FC00080R As String
        Public FC00090R As String
        Public FC00100R As String
        Public FC00110R As String
        Public FC00120R As String
        Public FC00130R As String
        Public FC00140R As String
        Public FC00150R As String
        Public FC00160R As String
        Public FC00170R As String
        Public FC00180R As String
        Public FC00190R As Single
        Public FC00200R As String
        Public FC00210R As String
        Public FC00220R As Single
        Public FC00230R As Single
        Public FC00240R As String
        Public FC00250R As String
        Public FC00260R As Single
        Public FC00270R As Single
        Public FC00280R As String
        Public FC00290R As String
        Public FC00300R As String
        Public FC00310R As String
        Public FC00320R As String
    End Class

    ''' <summary>
    ''' The four numeric fields share names with FD00 columns. denNoUpdSQL and denNoSQL use FD00020,
    ''' FD00030 and FD00040 as counters for tabs 0, 1 and 2, in the row keyed by FD00010 = '1'.
    ''' </summary>
    Public Class FD00TYPE
        Public FD00010 As String
        Public FD00020 As Long
        Public FD00030 As Long
        Public FD00040 As Long
        Public FD00050 As Long
    End Class

    ''' <summary>
    ''' 商品台帳更新SQL reads FS30020R from the matched product-master entry and stores it as the FT47030
    ''' value of a new ledger row.
    ''' </summary>
    Public Class FS30TYPE
        Public FS30010R As String
        Public FS30020R As String
        Public FS30030R As String
        Public FS30040R As String
        Public FS30050R As String
        Public FS30060R As String
        Public FS30070R As Single
        Public FS30080R As Single
        Public FS30090R As String
        Public FS30100R As String
        Public FS30110R As String
        Public FS30120R As String
        Public FS30130R As String
    End Class

    Public Class FS40TYPE
        Public FS40010R As String
        Public FS40020R As String
    End Class

    Public Class FS42TYPE
        Public FS42010R As String
    End Class

    ''' <summary>
    ''' The fields share names, with an R suffix, with the FT47 columns that 商品台帳更新SQL writes:
    ''' FT47010 holds the customer code from txtTrCode, FT47020 the product code, FT47030 the
    ''' master's FS30020R, FT47040 the unit price and FT47050 the price date.
    ''' </summary>
    Public Class FT47TYPE
        Public FT47010R As String
        Public FT47020R As String
        Public FT47030R As String
        Public FT47040R As Single
        Public FT47050R As String
    End Class

    Public Class FS48TYPE
        Public FS48010R As String
        Public FS48020R As String
    End Class

    Public Class FS48OLD_TYPE
        Public FS48OLD010R As String
    End Class

    Public Class FS480OLD_TYPE
        Public FS480OLD010R As String
    End Class

    Public Class FS49TYPE
        Public FS49010R As String
    End Class

    Public Class BANKTYPE
        Public BANKCODE_R As String
        Public BANKNAME_R As String
    End Class

    ''' <summary>
    ''' propertySet queries FZ50 columns with the same base names: FZ50010 selects rows by the
    ''' values '3' or '5', FZ50040 gives the date range, and FZ50060 and FZ50120 act as exclusion
    ''' filters.
    ''' </summary>
    Public Class FZ50TYPE
        Public FZ50010R As String
        Public FZ50020R As String
        Public FZ50030R As String
        Public FZ50040R As String
        Public FZ50050R As Long
        Public FZ50060R As Integer
        Public FZ50070R As String
        Public FZ50080R As String
        Public FZ50090R As String
        Public FZ50100R As String
        Public FZ50110R As String
        Public FZ50120R As String
        Public FZ50130R As String
        Public FZ50140R As String
        Public FZ50150R As String
        Public FZ50160R As String
        Public FZ50170R As String
        Public FZ50180R As Single
        Public FZ50190R As Single
        Public FZ50200R As Long
        Public FZ50210R As Single
        Public FZ50220R As Long
        Public FZ50230R As String
        Public FZ50240R As String
        Public FZ50250R As String
        Public FZ50260R As String
        Public FZ50270R As String
    End Class


    Public Class FZ60TYPE
        Public FZ60010R As String
        Public FZ60020R As String
        Public FZ60030R As String
        Public FZ60040R As String
        Public FZ60050R As Single
        Public FZ60060R As Single
        Public FZ60070R As Long
        Public FZ60080R As String
        Public FZ60090R As Single
    End Class

    Public Class FZ60GP
        Public FZ60010GP As String
    End Class


    Public Class FT10TYPE
        Public FT10010R As String
        Public FT10020R As String
        Public FT10030R As String
        Public FT10040R As String
        Public FT10050R As String
        Public FT10060R As String
        Public FT10070R As String
        Public FT10080R As String
        Public FT10090R As String
        Public FT10100R As String
        Public FT10110R As String
        Public FT10120R As String
        Public FT10130R As String
        Public FT10140R As String
        Public FT10150R As String
        Public FT10160R As Long
    End Class

    Public Class hedType
        Public typeDate As String
        Public typeDenNo As Long
        Public typeToriNo As String
        Public typeToriName As String
        Public typeToriJyu1 As String
        Public typeToriJyu2 As String
        Public typrToriTel As String
        Public typeToriMail As String
        Public typeToriShime As String
        Public typeToriKaisyu As String
        Public typeToriZei As String
        Public typeTanCode As String
        Public typeTanName As String
        Public typeKub As String
        Public type金額端数 As String
        Public type税端数 As String
    End Class

    Public Class denHeader
        '得意先入力、仕入伝票入力、在庫伝票入力で使用
        Public den020 As String
        Public den030 As String
        Public den050 As Long
        Public den070 As String
        Public den200 As Long
        Public denName As String
    End Class

    Public Class NpView
        Public viewCode As String
        Public viewName As String
        Public viewdKin As Long
        Public viewdAra As Long
        Public viewmKin As Long
        Public viewmAra As Long
        Public viewmkKin As Long
        Public viewmkAra As Long
    End Class

    Public Class syuWork
        Public syuCode As String
        Public syuDate As String
        Public syuKin As Long
    End Class

    Public Class kaiData

        Public kaiCode As String
        Public kaiTanCode As String
        Public kaiName As String
        Public kaiZipNo As String
        Public kaiAdr1 As String
        Public kaiAdr2 As String
        Public kaiZeikub As String
        Public kaizZan As Long
        Public kaiNyu As Long
        Public kaisZan As Long
        Public kaiUri As Long
        Public kaiUriZei As Long
        Public kaiZei As Long
        Public kaikZan As Long
        Public kaiYaku As String
        Public kaiTeg As Long
        Public kaiZh As String
        Public kaiDataCnt As Integer

    End Class

    Public Class zeiArea
        Public zeiStart As String
        Public zeiEnd As String
        Public zei5Par As Long
        Public zei8Par As Long
        Public zei10ParNorm As Long
        Public zei10ParRight As Long
        Public zeiNextNorm As Long
        Public zeiNextRight As Long
    End Class

    Public Class zeiDataCnt
        Public zeiStart As String
        Public zeiEnd As String
        Public g As Long
        Public zeiKin As Long
    End Class

    Public Class tkData

        Public tkCode As String
        Public tkTanCode As String
        Public tkName As String
        Public tkMsu As Single
        Public tkMuri As Long
        Public tkMara As Long
        Public tkRsu As Single
        Public tkRuri As Long
        Public tkRara As Long
        Public tkDataCnt As Long

    End Class

    Public Class Syohin
        Public syCode As String
        Public syBunCode As String
        Public syName As String
        Public syMsu As Single
        Public syMuri As Long
        Public syMara As Long
        Public syRsu As Single
        Public syRuri As Long
        Public syRara As Long
        Public syDataCnt As Long
    End Class

    Public Class bunKei
        Public bunCd As String
        Public bunMuri As Long
        Public bunMara As Long
        Public bunRuri As Long
        Public bunRara As Long
    End Class

    Public Class xyLaf
        Public xyCode As String
        Public xySyCode As String
        Public xyBunCode As String
        Public xyTanka As Long
        Public xyMsu As Single
        Public xyRsu As Single
        Public xyMuri As Long
        Public xyRuri As Long
        Public xyMara As Long
        Public xyRara As Long
        Public xyDataCnt As Long
    End Class

    Public Class Bunrui
        Public buncode As String
        Public bunname As String
    End Class

    Public Class Zaiko
        Public zaiCode As String
        Public zaiBunCode As String
        Public zaiName As String
        Public zaiTana As String
        Public zaiTasu As Single
        Public zaiKuri As Long
        Public zaiKuriTanka As Single
        Public zaiKuriKin As Long
        Public zaiNyu As Single
        Public zaiShi As Single
        Public zaiSyu As Single
        Public zaiUri As Single
        Public zaiZan As Single
        Public zaiTanka As Single
        Public zaiKin As Long
        Public zaiTgTanaSu As Single
        Public zaiTgTanka As Single
        Public zaiIdoTanka As Single
        Public zaiDataCnt As Integer
    End Class

    ''' <summary>
    ''' Builds one text batch of FT47 statements from detail rows 1 to 10 of shiPage, but only for
    ''' DenTab index 0. A row counts only when its shiSyCode box is not empty and its trimmed code
    ''' is found in FS30IndexArray. FS30IndexArray and FS30ArrayList must share one order, because
    ''' the index found in the first selects the record in the second. Codes missing from FT47 get
    ''' an insert, and codes already there get an update only in the opUri case.
    ''' </summary>
    Private Shared Function 商品台帳更新SQL( _
            ByRef FS30ArrayList As System.Collections.ArrayList, _
            ByRef FS30IndexArray As System.Collections.ArrayList, _
            ByRef xyLafArrayList As System.Collections.ArrayList, _
            ByVal denDate As String) As String

        Dim still As String = Nothing
        Dim i, j As Integer
        Dim n As Long
        i = 0 : j = 0 : n = 0

        ' FT47ArrayList is filled from xyLafArrayList in the same order, so an index found in it
        ' by product code also points at the matching ledger record in xyLafArrayList, which the
        ' update branch relies on.
        Dim FT47ArrayList As New System.Collections.ArrayList
        Dim nIdx As Long = 0
        Dim Date_kawari As String = Nothing
        Dim syArray() As String = {}

        Try
            If frmInpDen.DenTab.SelectedIndex = 0 Then

                '行ヘッダーから商品台帳(FT47)更新

                '---------------------------------------
                For i = 0 To xyLafArrayList.Count - 1
                    FT47ArrayList.Add(xyLafArrayList.Item(i).FT47020R)
                Next
                '---------------------------------------

                For i = 1 To 10  '明細（商品コードがあるもの）取り出し分だけ

                    ' syArray collects the untrimmed codes of filled rows in row order. For
                    ' example, rows 1, 3 and 4 holding A, B and A give {"A","B","A"}, so positions
                    ' count filled rows only, not row numbers.
                    If frmInpDen.shiPage.Controls("shiSyCode" & i).Text <> Nothing Then
                        ReDim Preserve syArray(j)
                        syArray(j) = frmInpDen.shiPage.Controls("shiSyCode" & i).Text
                        j += 1
                    End If

                Next

                ' j is reset so the second pass counts filled rows exactly as the first pass did;
                ' j then equals the 1-based position of the current row's code inside syArray,
                ' which syArrayCheck expects.
                j = 0
                For i = 1 To 10

                    If frmInpDen.shiPage.Controls("shiSyCode" & i).Text <> Nothing Then
                        j += 1

                        'FS30(商品マスター)にヒットするか？

                        n = FS30IndexArray.IndexOf(Trim(frmInpDen.shiPage.Controls("shiSyCode" & i).Text))
                        ' -1 means the code is not in the product master, and such a row produces
                        ' no statement at all.
                        If n <> -1 Then

                            'FT47(商品台帳)にヒットするか？

                            nIdx = FT47ArrayList.IndexOf(Trim(frmInpDen.shiPage.Controls("shiSyCode" & i).Text))

                            ' Not in the ledger: the insert is written only for the first filled
                            ' row carrying this code. With syArray {"A","B","A"}, the third row at
                            ' j = 3 finds "A" at position 0 and is skipped, so the batch holds one
                            ' insert per new code.
                            If nIdx = -1 Then
                                '見つからない
                                If syArrayCheck(frmInpDen.shiPage.Controls("shiSyCode" & i).Text, j, syArray) Then
                                    ' Text values get their single quotes doubled for the SQL
                                    ' literal. The unit price goes in unquoted as the Single from
                                    ' CSng, so non-numeric text in shiTanka raises an exception
                                    ' that is rethrown.
                                    still = still & "insert into FT47(FT47010,FT47020,FT47030,FT47040,FT47050) values("     '20071029-Y--
                                    still = still & "'" & Replace(Trim(frmInpDen.txtTrCode.Text), "'", "''") & "',"
                                    still = still & "'" & Replace(Trim(frmInpDen.shiPage.Controls("shiSyCode" & i).Text), "'", "''") & "',"
                                    still = still & "'" & Replace(CStr(FS30ArrayList.Item(n).FS30020R), "'", "''") & "',"
                                    still = still & CSng(frmInpDen.shiPage.Controls("shiTanka" & i).Text) & ","
                                    ' The ledger date stored here is the slip date, denDate.
                                    still = still & "'" & Replace(Trim(denDate), "'", "''") & "');"
                                End If

                            Else

                                '見つかった。但し、明細のスコープにある。
                                '入力された行単価と原価単価が異なる場合単価、直近取引価格日付更新

                                If frmInpDen.opUri.Checked Then
                                    ' Only a positive unit price that differs from the ledger
                                    ' price is written, and only when denDate is not earlier than
                                    ' the ledger date, compared as text, so both must use one
                                    ' year-first, zero-padded format for the order to hold.
                                    If CSng(frmInpDen.shiPage.Controls("shiTanka" & i).Text) > 0 And _
                                       xyLafArrayList.Item(nIdx).FT47040R <> CSng(frmInpDen.shiPage.Controls("shiTanka" & i).Text) And _
                                       xyLafArrayList.Item(nIdx).FT47050R <= Trim(denDate) Then
                                        '                                                      台帳上登録された取引価格日付           明細上日付
                                        If xyLafArrayList.Item(nIdx).FT47050R < Trim(denDate) Then
                                            ' When the ledger date is earlier, the slip date
                                            ' becomes the new price date; the Else branch is
                                            ' reached only when both dates are equal, because the
                                            ' enclosing test already excludes later ledger dates.
                                            Date_kawari = denDate
                                        Else

                                            Date_kawari = xyLafArrayList.Item(nIdx).FT47050R
                                        End If

                                        ' The update is keyed on customer code FT47010 and product
                                        ' code FT47020, so only ledger rows for this customer and
                                        ' product are changed.
                                        still = still & "update FT47 set FT47040 = " & CSng(frmInpDen.shiPage.Controls("shiTanka" & i).Text) & ","   '20071029-Y--
                                        still = still & "FT47050 = '" & Replace(Date_kawari, "'", "''") & "'"
                                        still = still & " where FT47010 = '" & Replace(Trim(frmInpDen.txtTrCode.Text), "'", "''") & "'"
                                        still = still & " and FT47020 = '" & Replace(Trim(frmInpDen.shiPage.Controls("shiSyCode" & i).Text), "'", "''") & "';"
                                    End If
                                Else
                                    ' Without opUri, the first filled row whose code is in both
                                    ' FS30 and FT47 ends the function. True is returned, converted
                                    ' to the string "True" under Option Strict Off, and statements
                                    ' already built in still are not returned.
                                    Return True
                                End If

                            End If

                        End If

                    End If

                Next
                ' Statements are separated only by their trailing semicolons, so the caller
                ' receives one batch; when no row qualifies, still is Nothing.
                Return still

            Else
                '内容によらずTrue
                Return True        'テスト用
            End If

        Catch ex As Exception
            ' Errors such as a failed CSng conversion are passed up unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a two-statement batch: it adds 1 to the slip-number counter for the selected tab,
    ''' then selects the new value as denNo. Tab 0 uses FD00020, tab 1 FD00030 and tab 2 FD00040,
    ''' and any other index returns Nothing. Example: with tab 1 and FD00030 at 41, the column
    ''' becomes 42 and the select reads 42. The increment must stay before the select so the value
    ''' read is the incremented one.
    ''' </summary>
    Private Shared Function denNoUpdSQL() As String

        Dim still As String = Nothing

        Try

            If frmInpDen.DenTab.SelectedIndex = 0 Then
                still = "update FD00 set FD00020 = FD00020 + 1"
                still = still & " where FD00010 = '1';"
                still = still & "select FD00020 as denNo from FD00 where FD00010 = '1'"
            ElseIf frmInpDen.DenTab.SelectedIndex = 1 Then
                still = "update FD00 set FD00030 = FD00030 + 1"
                still = still & " where FD00010 = '1';"
                still = still & "select FD00030 as denNo from FD00 where FD00010 = '1'"
            ElseIf frmInpDen.DenTab.SelectedIndex = 2 Then
                still = "update FD00 set FD00040 = FD00040 + 1"
                still = still & " where FD00010 = '1';"
                still = still & "select FD00040 as denNo from FD00 where FD00010 = '1'"
            End If

            Return still

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the current counter for the selected tab without changing it, using the same column
    ''' per tab as denNoUpdSQL but the alias DenNo. Any tab index other than 0, 1 or 2 returns
    ''' Nothing, so both functions must be kept in step when a tab is added.
    ''' </summary>
    Private Shared Function denNoSQL() As String

        Dim still As String = Nothing

        Try

            If frmInpDen.DenTab.SelectedIndex = 0 Then
                still = "select FD00020 as DenNo from FD00 where FD00010 = '1'"
            ElseIf frmInpDen.DenTab.SelectedIndex = 1 Then
                still = "select FD00030 as DenNo from FD00 where FD00010 = '1'"
            ElseIf frmInpDen.DenTab.SelectedIndex = 2 Then
                still = "select FD00040 as DenNo from FD00 where FD00010 = '1'"
            End If

            Return still
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps the option buttons to a one-character kind: opUri gives "1", opHen gives "2", and any
    ''' other state, including neither checked, gives "3". opUri is tested first, so it wins if both
    ''' report Checked.
    ''' </summary>
    Private Shared Function trKub() As String
        Dim stekKub As String = Nothing
        Try

            If frmInpDen.opUri.Checked Then
                stekKub = "1"
            ElseIf frmInpDen.opHen.Checked Then
                stekKub = "2"
            Else
                stekKub = "3"
            End If
            Return stekKub
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns False when syCode equals any of strSyArray(0) to strSyArray(i-2). Position 1 has
    ''' nothing before it and always gets True.
    ''' </summary>
    Private Shared Function syArrayCheck(ByVal syCode As String, ByVal i As Integer, ByRef strSyArray() As String) As Boolean

        Dim j As Integer = 0

        Try
            If i > 1 Then  '2行目からチェック

                ' i is 1-based, so i - 2 is the entry just before it; for i = 3 the loop checks
                ' strSyArray(0) and strSyArray(1). i must not exceed the array length plus one, or
                ' the loop runs past the array.
                For j = 0 To i - 2

                    If strSyArray(j) = syCode Then
                        'データはある
                        Return False

                    End If

                Next
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills frmProperty with facts about the database file at strDir and with row counts and date
    ''' ranges read from it. Size and creation time come from the file system. Each count is its own
    ''' query through mdbDataCnt and each range end goes through mdbDataDate, so the database is
    ''' opened and closed once per query. Returns True on success and rethrows any error, for
    ''' example the exception FileInfo.Length raises when strDir does not exist.
    ''' </summary>
    Public Shared Function propertySet(ByVal strDir As String) As Boolean

        Dim slen As Long
        Dim fData As New System.IO.FileInfo(strDir)
        slen = fData.Length
        ' GetCreationTime returns a DateTime, which Option Strict Off turns into text here in the
        ' current culture's format.
        Dim dtCreateDate As String = File.GetCreationTime(strDir)

        Dim SQL As String = Nothing
        Dim daoFS48, daoFS480, daoFS481 As Long
        Dim StrErrLogDir As String = Nothing
        Dim toolTipVar As New ToolTip
        Dim ToolTipVar1 As New ToolTip
        Dim ToolTipVar2 As New ToolTip
        Dim daoNyuMin As String = Nothing
        Dim daoNyuMax As String = Nothing

        Try

            With frmProperty
                With .txtDbPath
                    .Text = strDir
                    .SelectionStart = 0
                End With
                toolTipVar.SetToolTip(.txtDbPath, strDir)

                ' Dividing by 1048576 (1024 × 1024) gives megabytes; for example, 3145728 bytes
                ' shows as "3145728バイト(3.00MB)".
                Dim dsize As Single = slen / 1048576

                .txtCap.Text = slen & "バイト(" & Format(dsize, "##0.00") & "MB)"
                .txtCrDate.Text = dtCreateDate.ToString()

                ' A backslash is added only when GetAppPath does not already end with one, so the
                ' log path never gets a doubled or missing separator; linkErr is then enabled only
                ' if that file exists.
                If Right(GetAppPath(), 1) = "\" Then
                    StrErrLogDir = GetAppPath() & "err.Log"
                Else
                    StrErrLogDir = GetAppPath() & "\" & "err.Log"
                End If
                If System.IO.File.Exists(StrErrLogDir) = True Then
                    .linkErr.Enabled = True
                Else
                    .linkErr.Enabled = False
                End If

                ' FT10 rows are split by FT10010: kind '1' is counted into txtSh and kind '2' into
                ' txtTk. Each Long count assigned to Text is converted to its decimal string by
                ' Option Strict Off.
                SQL = "select * from FT10 where FT10010 = '1'"
                frmProperty.txtSh.Text = mdbDataCnt(SQL)
                SQL = Nothing
                SQL = "select * from FT10 where FT10010 = '2'"
                frmProperty.txtTk.Text = mdbDataCnt(SQL)
                SQL = Nothing
                SQL = "select * from FS30"
                frmProperty.txtSy.Text = mdbDataCnt(SQL)
                SQL = Nothing
                SQL = "select * from FS40"
                frmProperty.txtBun.Text = mdbDataCnt(SQL)
                SQL = Nothing
                SQL = "select * from FS48 where FS48010 = '3'"
                daoFS48 = mdbDataCnt(SQL)
                SQL = Nothing
                SQL = "select * from FS48 where FS48010 = '4'"
                daoFS480 = mdbDataCnt(SQL)
                SQL = Nothing
                SQL = "select * from FS48 where FS48010 = '5'"
                daoFS481 = mdbDataCnt(SQL)
                ' The total in txtBk sums FS48010 kinds '3', '4' and '5'; rows with any other kind
                ' are not counted.
                .txtBk.Text = daoFS48 + daoFS480 + daoFS481
                SQL = Nothing
                SQL = "select * from FS49"
                frmProperty.txtTana.Text = mdbDataCnt(SQL)
                SQL = Nothing
                ' The txtNyu count takes FZ50 kind '3' but leaves out rows whose FZ50060 is 99 and
                ' rows whose FZ50120 is the literal 'zeicode'. The FZ50060 test is numeric and is
                ' written into the SQL without quotes.
                SQL = "select * from FZ50 where FZ50010 = '3'"
                SQL = SQL & " and FZ50060 <> " & 99
                SQL = SQL & " and FZ50120 <> 'zeicode'"     '20071031-Y-Z--
                frmProperty.txtNyu.Text = mdbDataCnt(SQL)
                SQL = Nothing
                'データの範囲
                SQL = "select FZ50040 from FZ50 where FZ50010 = '3'"
                SQL = SQL & " order by FZ50040 ASC"
                daoNyuMin = mdbDataDate(SQL)
                SQL = Nothing
                SQL = "select FZ50040 from FZ50 where FZ50010 = '3'"
                SQL = SQL & " order by FZ50040 DESC"
                daoNyuMax = mdbDataDate(SQL)
                ToolTipVar1.ToolTipTitle = "仕入伝票入力"
                ToolTipVar1.ToolTipIcon = ToolTipIcon.Info
                ' When kind '3' has no rows, mdbDataDate returns Nothing, IsDate fails and the
                ' tooltip shows a fixed message instead of a range; only the lower end is tested.
                If IsDate(daoNyuMin) Then
                    ToolTipVar1.SetToolTip(.txtNyu, daoNyuMin & "～" & daoNyuMax)
                Else
                    ToolTipVar1.SetToolTip(.txtNyu, "entry is Nothing")
                End If

                SQL = Nothing
                ' Kind '5' is counted into txtSyu with only FZ50060 = 99 excluded, so unlike kind
                ' '3' its rows with FZ50120 = 'zeicode' are included; daoNyuMin and daoNyuMax are
                ' reused for its range.
                SQL = "select * from FZ50 where FZ50010 = '5'"
                SQL = SQL & " and FZ50060 <> " & 99 '20071031-Y-Z++
                frmProperty.txtSyu.Text = mdbDataCnt(SQL)
                SQL = Nothing
                SQL = "select FZ50040 from FZ50 where FZ50010 = '5'"
                SQL = SQL & " order by FZ50040 ASC"
                daoNyuMin = mdbDataDate(SQL)
                SQL = Nothing
                SQL = "select FZ50040 from FZ50 where FZ50010 = '5'"
                SQL = SQL & " order by FZ50040 DESC"
                daoNyuMax = mdbDataDate(SQL)


                ToolTipVar2.ToolTipTitle = "出庫伝票入力"          '20071031-Y--
                ToolTipVar2.ToolTipIcon = ToolTipIcon.Info
                If IsDate(daoNyuMin) Then
                    ToolTipVar2.SetToolTip(.txtSyu, daoNyuMin & "～" & daoNyuMax)       '20071031-Y--
                Else
                    ToolTipVar2.SetToolTip(.txtSyu, "entry is Nothing")
                End If

            End With

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the number of rows strSQL selects, or 0 when it selects none. A DAO recordset's
    ''' RecordCount reflects only the rows visited so far, so MoveLast is needed for the full count.
    ''' MoveLast is skipped when RecordCount is 0, which the comparison with Nothing tests, because
    ''' an empty recordset has no last row. Db and rs are opened, closed and released within each
    ''' call.
    ''' </summary>
    Private Shared Function mdbDataCnt(ByVal strSQL As String) As Long
        Dim cnt As Long = 0

        Try
            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)

            If rs.RecordCount <> Nothing Then
                rs.MoveLast()
                cnt = rs.RecordCount
            End If

            rs.Close() : Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

            Return cnt

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the FZ50040 field of the first row strSQL yields, or Nothing when it yields none, so
    ''' every query passed in must select a column named FZ50040. With an ORDER BY, that first row
    ''' holds the lowest or highest value, and the value becomes a String through Option Strict Off
    ''' conversion.
    ''' </summary>
    Private Shared Function mdbDataDate(ByVal strSQL As String) As String
        Dim rtn As String = Nothing

        Try
            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)

            If rs.RecordCount <> Nothing Then
                rs.MoveFirst()
                rtn = rs.Fields("FZ50040").Value
            End If

            rs.Close() : Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

            Return rtn
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
