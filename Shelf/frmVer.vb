''' <summary>
'''　バージョン情報
''' </summary>
Public Class frmVer
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbVer As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button

    Public Sub New()
        Me.lbVer = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        ' Layout is suspended while the controls are placed and sized, so no layout pass runs for
        ' each change.
        Me.SuspendLayout()
        Me.lbVer.Location = New System.Drawing.Point(12, 12)
        Me.lbVer.Size = New System.Drawing.Size(296, 60)
        ' The text comes from the running assembly's info, with the product name on the first line
        ' and the full four-part version on the second.
        Me.lbVer.Text = My.Application.Info.ProductName & vbCrLf & "バージョン " & My.Application.Info.Version.ToString
        Me.btnOk.Location = New System.Drawing.Point(233, 80)
        Me.btnOk.Text = "OK"
        ' A 320-wide client area leaves a 12-pixel margin on each side of the 296-wide label,
        ' which starts at x = 12 and ends at 308.
        Me.ClientSize = New System.Drawing.Size(320, 115)
        Me.Controls.Add(Me.lbVer)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Text = "バージョン情報"
        ' Passing False resumes layout without forcing the pending pass now.
        Me.ResumeLayout(False)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub
End Class
