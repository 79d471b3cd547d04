' Lays out two paged supplier reports, a payment list and a payment schedule, as rows of text
' placed through prtProc and prtLine. Each Mei print function prints one page per call and has its
' own Static page counter and resume index. It returns True when the page filled while rows of
' FT10ArrayList remain, and False once the list is done. The caller must keep calling the same
' function until it returns False, without switching reports or changing FT10ArrayList in between.
' The False return resets the counter and index so the next report starts again at page 1.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Class frmShiharai
    Inherits System.Windows.Forms.Form

    Private Function shimeMeiPrint() As Boolean

        '使用変数の宣言
        Dim gyo As Long = 4         '印字行位置
        ' Static locals keep their value between calls on the same form instance, so ctr numbers
        ' the pages across the repeated calls of one report.
        Static ctr As Integer = 0       '一覧表ページカウンタ
        Dim conPageMei As Integer = 54        'ﾍｯﾀﾞｰを含む1ページの行数
        Dim sZan As Long = 0      '残額
        Static FT10ArrayListCNT As Integer	'一覧表のカウント
        ' Holds the row index at which the next call resumes. When the loop ends it is set back to
        ' 0 so a later run starts at the first row.
        Static keep As Integer      '一覧表続行用

        Try

            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

            ' If the list is empty the loop body never runs, so no header is printed and the
            ' function returns False at once.
            For FT10ArrayListCNT = keep To FT10ArrayList.Count - 1
                ' gyo is reset to 4 on each call, so the header is printed only before the first
                ' row of each page.
                If gyo = 4 Then
                    ctr = ctr + 1

                    Call shimeheadPrint(ctr)    'ﾍｯﾀﾞ印字

                    gyo = 5
                End If

                ' The check comes before the row is printed, so the row at keep goes on the next
                ' page. With rows two lines apart (5, 7, …, 53), a page holds 25 rows. The 26th
                ' row sees gyo 55 > 54 and returns True. If exactly 25 rows exist, the loop ends
                ' instead and the function returns False.
                If (gyo > conPageMei) Then
                    keep = FT10ArrayListCNT

                    shimeMeiPrint = True
                    Exit Function
                End If

                'データの印字　ｺｰﾄﾞ,仕入先名,前回請求,支払額,差引額,仕入額,消費税,今回請求,約定
                Call prtProc(gyo, 20, FT10ArrayList.Item(FT10ArrayListCNT).kaiCode)
                Call prtProc(gyo, 160, cvCharByte(FT10ArrayList.Item(FT10ArrayListCNT).kaiName, 1, 20))
                Call prtProc(gyo, 380, String.Format("{0,11:###,###,##0}", FT10ArrayList.Item(FT10ArrayListCNT).kaizZan)) '前回請求
                Call prtProc(gyo, 510, String.Format("{0,11:###,###,##0}", FT10ArrayList.Item(FT10ArrayListCNT).kaiNyu)) '支払額
                Call prtProc(gyo, 620, String.Format("{0,11:###,###,##0}", FT10ArrayList.Item(FT10ArrayListCNT).kaizZan - FT10ArrayList.Item(FT10ArrayListCNT).kaiNyu)) '差引金額
                Call prtProc(gyo, 750, String.Format("{0,11:###,###,##0}", FT10ArrayList.Item(FT10ArrayListCNT).kaiUri)) '仕入額
                Call prtProc(gyo, 870, String.Format("{0,11:###,###,##0}", FT10ArrayList.Item(FT10ArrayListCNT).kaiZei)) '消費税
                ' The current amount is the prior balance minus the payment, plus purchases and
                ' tax. Example: 100,000 − 60,000 + 30,000 + 3,000 = 73,000, printed right-aligned
                ' in 11 characters as "     73,000". A zero prints as "0".
                sZan = FT10ArrayList.Item(FT10ArrayListCNT).kaizZan - FT10ArrayList.Item(FT10ArrayListCNT).kaiNyu _
                    + FT10ArrayList.Item(FT10ArrayListCNT).kaiUri + FT10ArrayList.Item(FT10ArrayListCNT).kaiZei

                Call prtProc(gyo, 980, String.Format("{0,11:###,###,##0}", sZan)) '今回請求
                Call prtProc(gyo, 1100, cvCharByte(FT10ArrayList.Item(FT10ArrayListCNT).kaiYaku, 1, 10)) '約定

                gyo = gyo + 2

            Next FT10ArrayListCNT
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

            keep = 0            '変数クリア
            ctr = 0
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Prints rows 2–4: the closing date from the combo boxes, the title and page number, today's
    ''' date, and the column captions. The x positions roughly match the data columns in
    ''' shimeMeiPrint. A rule is then drawn at row 5.
    ''' </summary>
    Private Sub shimeheadPrint(ByVal intPageNo As Integer)

        Try

            'Page No & Title
            Call prtProc(2, 20, cmbNen.Text & "年" & cmbMonth.Text & "月" & cmbDay.Text & "日締")
            Call prtProc(2, 310, "≪　支払一覧表　≫")
            ' The format {0,2:#0} pads the page number to two characters, so page 3 prints as
            ' "Page.  3".
            Call prtProc(2, 1140, "Page. " & String.Format("{0,2:#0}", intPageNo))
            '作成日付
            Call prtProc(3, 20, System.DateTime.Today & "作成")
            'Column-1  ｺｰﾄﾞ
            Call prtProc(4, 20, "ｺｰﾄﾞ")
            'Column-2  仕入先名
            Call prtProc(4, 160, "仕入先名")
            'Column-3  前回請求
            Call prtProc(4, 410, "前回請求")
            'Column-4  支払額
            Call prtProc(4, 550, "支払額")
            'Column-5  差引金額
            Call prtProc(4, 650, "差引金額")
            'Column-6  仕入額
            Call prtProc(4, 790, "仕入額")
            'Column-7  消費税
            Call prtProc(4, 910, "消費税")
            'Column-8  今回請求
            Call prtProc(4, 1010, "今回請求")
            'Column-9  約定
            Call prtProc(4, 1100, "約定")


            Call prtLine(5, 20, 1200)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Function harMeiPrint() As Boolean

        '使用変数の宣言
        Dim gyo As Long = 4         '印字行位置
        Static ctr As Integer = 0       '一覧表ページカウンタ
        Dim conPageMei As Integer = 54        'ﾍｯﾀﾞｰを含む1ページの行数
        Dim sZan As Long = 0      '計算残高
        Static FT10ArrayListCNT As Integer	'一覧表のカウント
        Static keep As Integer      '一覧表続行用

        Try

            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

            ' Uses the same resume logic as shimeMeiPrint, but rows advance by one line. Rows 5
            ' through 54 give 50 rows per page before gyo 55 forces a return of True.
            For FT10ArrayListCNT = keep To FT10ArrayList.Count - 1
                If gyo = 4 Then
                    ctr = ctr + 1

                    Call harheadPrint(ctr)  'ﾍｯﾀﾞ印字

                    gyo = 5
                End If

                If (gyo > conPageMei) Then
                    keep = FT10ArrayListCNT

                    harMeiPrint = True
                    Exit Function
                End If

                ' A row whose kaiName equals Nothing is skipped without printing and without using
                ' a line, so it does not count toward the page.
                If FT10ArrayList.Item(FT10ArrayListCNT).kaiName <> Nothing Then
                    'データの印字　ｺｰﾄﾞ,仕入先名,約定,繰越額,仕入額,消費税,支払予定額,支払予定日,残高
                    Call prtProc(gyo, 20, FT10ArrayList.Item(FT10ArrayListCNT).kaiCode)
                    Call prtProc(gyo, 160, cvCharByte(FT10ArrayList.Item(FT10ArrayListCNT).kaiName, 1, 20))
                    Call prtProc(gyo, 380, cvCharByte(strYaku(FT10ArrayList.Item(FT10ArrayListCNT).kaiYaku), 1, 10)) '約定
                    Call prtProc(gyo, 500, String.Format("{0,11:###,###,##0}", FT10ArrayList.Item(FT10ArrayListCNT).kaizZan - FT10ArrayList.Item(FT10ArrayListCNT).kaiNyu)) '繰越額
                    Call prtProc(gyo, 620, String.Format("{0,11:###,###,##0}", FT10ArrayList.Item(FT10ArrayListCNT).kaiUri)) '仕入額
                    Call prtProc(gyo, 740, String.Format("{0,11:###,###,##0}", FT10ArrayList.Item(FT10ArrayListCNT).kaiZei)) '消費税
                    ' The amount due is purchases plus tax only. The balance further right also
                    ' adds the carried-over amount.
                    Call prtProc(gyo, 850, String.Format("{0,11:###,###,##0}", FT10ArrayList.Item(FT10ArrayListCNT).kaiUri + FT10ArrayList.Item(FT10ArrayListCNT).kaiZei)) '当月
                    '支払予定日を計算
                    If FT10ArrayList.Item(FT10ArrayListCNT).kaiCode <> Nothing Then
                        Call prtProc(gyo, 970, dateNyu(cmbNen.Text, cmbMonth.Text, FT10ArrayList.Item(FT10ArrayListCNT).kaiYaku))
                    End If
                    sZan = FT10ArrayList.Item(FT10ArrayListCNT).kaizZan - FT10ArrayList.Item(FT10ArrayListCNT).kaiNyu + FT10ArrayList.Item(FT10ArrayListCNT).kaiUri + FT10ArrayList.Item(FT10ArrayListCNT).kaiZei
                    Call prtProc(gyo, 1090, String.Format("{0,11:###,###,##0}", sZan))

                    gyo = gyo + 1

                End If
            Next FT10ArrayListCNT
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

            keep = 0            '変数クリア
            ctr = 0
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

            Return False
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lays out the same header block as shimeheadPrint, with the schedule title and its own column
    ''' captions and positions.
    ''' </summary>
    Private Sub harheadPrint(ByVal intPageNo As Integer)

        Try

            'Page No & Title
            Call prtProc(2, 20, cmbNen.Text & "年" & cmbMonth.Text & "月" & cmbDay.Text & "日締")
            Call prtProc(2, 310, "≪　支払予定表　≫")

            Call prtProc(2, 1110, "Page. " & String.Format("{0,2:#0}", intPageNo))
            '作成日付
            Call prtProc(3, 20, System.DateTime.Today & "作成")
            'Column-1  ｺｰﾄﾞ
            Call prtProc(4, 20, "ｺｰﾄﾞ")
            'Column-2  仕入先名
            Call prtProc(4, 160, "仕入先名")
            'Column-3  約定
            Call prtProc(4, 380, "約定")
            'Column-4  繰越額
            Call prtProc(4, 540, "繰越額")
            'Column-5  仕入額
            Call prtProc(4, 660, "仕入額")
            'Column-6  消費税
            Call prtProc(4, 780, "消費税")
            'Column-7  支払予定額
            Call prtProc(4, 860, "支払予定額")
            'Column-8  支払予定日
            Call prtProc(4, 970, "支払予定日")
            'Column-9  残高
            Call prtProc(4, 1150, "残高")

            Call prtLine(5, 20, 1200)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
