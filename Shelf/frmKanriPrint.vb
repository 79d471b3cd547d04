''' <summary>
''' Keeps the print window at a fixed size and, when it closes, activates another screen chosen by
''' the window's caption. The caption is saved before Dispose so it can still be compared
''' afterwards. A caption starting with 入出庫台帳 goes back to frmZaikoMei, three exact captions map to
''' frmKaikake, frmshMoto and frmZaiko, and any other caption activates nothing.
''' </summary>
Public Class frmKanriPrint

    Private Sub frmkanriPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            '画面サイズ変更不可
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Catch ex As Exception
            errProc("frmkanriPrint-Load", ex.ToString)
        End Try
    End Sub

    Private Sub frmkanriPrint_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Dim sTitle As String = Nothing

        Try

            sTitle = Me.Text
            Me.Dispose()

            If Microsoft.VisualBasic.Left(sTitle, 5) = "入出庫台帳" Then
                frmZaikoMei.Activate()      '入出庫台帳

            Else
                Select Case sTitle
                    Case "買掛管理表"
                        frmKaikake.Activate()       '買掛管理表
                    Case "仕入先元帳"
                        frmshMoto.Activate()        '仕入元帳
                    Case "在庫管理表"
                        frmZaiko.Activate()         '在庫管理表
                End Select

            End If


        Catch ex As Exception
            errProc("frmkanriPrint-FormClosed", ex.ToString)
        End Try

    End Sub
End Class
