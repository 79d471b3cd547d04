''' <summary>
'''　起動時のスプラッシュ画面
''' </summary>
Public Class frmStart
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbTitle As System.Windows.Forms.Label

    ''' <summary>
    ''' The splash form is built entirely in code: one label docked to fill the 360 by 160 client
    ''' area, on a borderless window centred on screen that stays on top and stays out of the
    ''' taskbar.
    ''' </summary>
    Public Sub New()
        Me.lbTitle = New System.Windows.Forms.Label
        Me.SuspendLayout()
        Me.lbTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbTitle.Font = New System.Drawing.Font("MS UI Gothic", 20.0!, System.Drawing.FontStyle.Bold)
        Me.lbTitle.Text = "Shelf Neo" & vbCrLf & "起動中..."
        Me.lbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ClientSize = New System.Drawing.Size(360, 160)
        Me.Controls.Add(Me.lbTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.TopMost = True
        ' False resumes layout without forcing an immediate pass, so the label is laid out when
        ' the form is first shown.
        Me.ResumeLayout(False)
    End Sub
End Class
