' Writes the top four rows of one item's stock ledger into an Excel worksheet passed in as an
' untyped object, which Option Strict Off allows. It takes the year and month from the form's
' combo boxes and the item's code, name and shelf from entry i of the list. It then fills the
' column titles and a carried-forward row, whose amount comes from passing the remaining quantity
' and zaikoTanka's result through cmpDec.
Option Strict Off
Option Explicit On 
Partial Public Class frmZaikoMei
    Inherits System.Windows.Forms.Form

#Region "変数宣言"
#End Region

    '------------------------------------------------------------------------------------
    '機能：ヘッダー部作成
    '戻値：
    '引数: excelのシートオブジェクト,在庫管理,位置,残数量
    '備考：
    '------------------------------------------------------------------------------------
    Private Function hedFunc(ByVal wsName As Object, ByRef _
                        zaikoArrayList As ArrayList, ByVal i As Integer, ByVal zanSu As Long) As Boolean
        Dim zaikoKin As Single = 0
        Dim sagakuSu As Long = 0
        Try
            With wsName
                'ヘッダー部の作成
                .Cells(1, 1).Value = DateTime.Today & "作成"
                With .Range(.Cells(1, 4), .Cells(1, 4))
                    .HorizontalAlignment = xlCenter
                    .Value() = "入出庫台帳"
                End With
                With .Range(.Cells(1, 6), .Cells(1, 6))
                    .HorizontalAlignment = xlCenter
                    .Value() = cmbNen.Text & "年" & cmbMonth.Text & "月度分"
                End With
                With .Range(.Cells(1, 8), .Cells(1, 8))
                    .HorizontalAlignment = xlCenter
                    .Value() = "(期首より" & keiM(cmbMonth.Text) & "ケ月)"
                End With
                With .Range(.Cells(2, 1), .Cells(2, 1))
                    ' Entries whose shelf is Nothing or a single space get no ";" suffix. The code
                    ' is padded to 13 characters, so "A12" shows as "(A12" plus ten spaces and
                    ' then ")".
                    If zaikoArrayList(i).zaiTana = Nothing Or zaikoArrayList(i).zaiTana = " " Then
                        .Value() = "(" & zaikoArrayList(i).zaiCode.PadRight(13) & ")" & zaikoArrayList(i).zaiName
                    Else
                        .Value() = "(" & zaikoArrayList(i).zaiCode.PadRight(13) & ")" & zaikoArrayList(i).zaiName & ";" & zaikoArrayList(i).zaiTana
                    End If
                End With
                '開始行及び列を指定
                With .Range(.Cells(3, 1), .Cells(3, 8))
                    .HorizontalAlignment = xlCenter
                    ' The title row gets a line above and below.
                    .Borders(xlEdgeTop).LineStyle = xlContinuous
                    .Borders(xlEdgeBottom).LineStyle = xlContinuous
                End With
                .Cells(3, 1).Value = "伝票日付"
                .Cells(3, 2).Value = "伝票No"
                .Cells(3, 3).Value = "区分"
                .Cells(3, 4).Value = "取引先"
                .Cells(3, 5).Value = "入庫数"
                .Cells(3, 6).Value = "出庫数"
                .Cells(3, 7).Value = "差引数"
                .Cells(3, 8).Value = "備考;在庫金額"
                zaikoKin = zaikoTanka(i, zaikoArrayList)
                .Cells(4, 4).Value = "【前月繰越】"
                ' Thousands separators are added, so 1500 shows as "1,500".
                .Cells(4, 7).Value = Format$(zanSu, "###,##0")
                ''繰越在庫と繰越残の通算
                sagakuSu = cmpDec(zanSu, zaikoKin)

                ' The text format stops Excel from re-reading the padded string as a number.
                .Cells(4, 8).NumberFormat = "@"
                ' The amount is right-aligned in a 13-character field, so 1234567 gives four
                ' spaces and then "1,234,567".
                .Cells(4, 8).Value = "(繰越金額;" & String.Format("{0,13:#,##0}", sagakuSu) & ")"
            End With

            Return True
        Catch ex As Exception
            ' Rethrowing keeps the original stack trace, so the function either returns True or
            ' throws.
            Throw
        End Try
    End Function

End Class
