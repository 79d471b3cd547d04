' Backs up the zk.mdb database by copying it from the folder returned by fetchCls.GetPath into a
' folder the user picks. Load disables the copy button, so btnSelect_Click must first put a folder
' into txtPath. btnCopy_Click then builds both file paths, asks for confirmation and copies the
' file. It overwrites an existing backup only while chkDup is checked.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.Win32
Imports System.Data.OleDb

Public Class frmDbBack

    Private Sub frmDbBack_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Me.Dispose()
        Catch ex As Exception
            COMMONMDL.errProc("frmDbBack_FormClosing", ex.ToString)
        End Try
    End Sub

    Private Sub frmDbBack_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            ' chkDup starts checked, so by default a backup already in the target folder is
            ' replaced.
            Me.btnCopy.Enabled = False
            Me.chkDup.Checked = True
        Catch ex As Exception
            COMMONMDL.errProc("frmDbBack_Load", ex.ToString)
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim obj_Dlg As New FolderBrowserDialog

        Try
            obj_Dlg.Description = "保存先（バックアップ先）を選択して下さい"
            obj_Dlg.RootFolder = System.Environment.SpecialFolder.MyComputer
            obj_Dlg.SelectedPath = "C:\"

            If obj_Dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                With Me.txtPath
                    .Text = Nothing
                    .Text = obj_Dlg.SelectedPath
                End With

                ' Copying is enabled only when the dialog returned a non-empty path.
                If Len(Me.txtPath.Text) <> 0 Then
                    Me.btnCopy.Enabled = True
                End If
            End If
            obj_Dlg.Dispose()

        Catch ex As Exception
            COMMONMDL.errProc("frmDbBack_btnSelect_Click", ex.ToString)
        End Try

    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Dim msgRes As String = Nothing
        Dim toSav As String = Nothing
        Dim toSav2 As String = Nothing

        Try
            msgRes = MsgBox("バックアップを実行します", _
            MsgBoxStyle.YesNo + MsgBoxStyle.Information, "バッアップ")

            If msgRes = vbYes Then
                Cursor.Current = Cursors.WaitCursor
                ' Adding the separator only when it is missing avoids a doubled backslash: "C:\"
                ' gives "C:\zk.mdb", and "D:\data" gives "D:\data\zk.mdb".
                If Microsoft.VisualBasic.Right$(fetchCls.GetPath, 1) = "\" Then
                    toSav = fetchCls.GetPath & "zk.mdb"
                Else
                    toSav = fetchCls.GetPath & "\zk.mdb"
                End If
                ' The destination follows the same rule and keeps the name zk.mdb, so a backup can
                ' be copied straight back over the source file.
                If Microsoft.VisualBasic.Right$(Me.txtPath.Text, 1) = "\" Then
                    toSav2 = Me.txtPath.Text & "zk.mdb"
                Else
                    toSav2 = Me.txtPath.Text & "\zk.mdb"
                End If

                If Me.chkDup.Checked = True Then
                    File.Copy(toSav, toSav2, True)
                Else
                    ' With overwriting off, Dir returns a file name only when toSav2 exists, and
                    ' in that case the sub leaves without copying.
                    If Dir(toSav2) <> vbNullString Then
                        MsgBox("同一名のファイルが存在する為コピーできません", _
                        MsgBoxStyle.Information, "バックアップ")
                        Exit Sub
                    End If
                    ' If the file appears after the check, passing False makes File.Copy throw
                    ' instead of overwriting it, and the catch block reports the error.
                    File.Copy(toSav, toSav2, False)
                End If

                Cursor.Current = Cursors.Default
                MsgBox("バックアップが完了しました", MsgBoxStyle.Information, "バックアップ")
                ' The form is disposed only after a successful copy, so a refused confirmation or
                ' a failed copy leaves it open for another try.
                Me.Dispose()
            End If

        Catch ex As Exception
            COMMONMDL.errProc("frmDbBack_btnCopy_Click", ex.ToString)
        End Try

    End Sub
End Class
