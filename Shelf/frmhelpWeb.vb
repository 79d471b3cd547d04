''' <summary>
'''　ヘルプページの表示
''' </summary>
Public Class frmhelpWeb
    Inherits System.Windows.Forms.Form

    Friend WithEvents WebBrowser As System.Windows.Forms.WebBrowser

    Public Sub New()
        Me.WebBrowser = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        ' Docking with Fill makes the browser cover the whole client area and resize with the
        ' form.
        Me.WebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientSize = New System.Drawing.Size(800, 560)
        Me.Controls.Add(Me.WebBrowser)
        ' Passing False resumes layout logic without forcing an immediate layout pass.
        Me.ResumeLayout(False)
    End Sub
End Class
