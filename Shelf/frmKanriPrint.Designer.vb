<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKanriPrint
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKanriPrint))
        Me.管理表AxFBRX = New AxFBR.AxFBRX()
        CType(Me.管理表AxFBRX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '管理表AxFBRX
        '
        Me.管理表AxFBRX.Location = New System.Drawing.Point(-1, 0)
        Me.管理表AxFBRX.Name = "管理表AxFBRX"
        Me.管理表AxFBRX.OcxState = CType(resources.GetObject("管理表AxFBRX.OcxState"), System.Windows.Forms.AxHost.State)
        Me.管理表AxFBRX.Size = New System.Drawing.Size(785, 550)
        Me.管理表AxFBRX.TabIndex = 0
        '
        'frmKanriPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.管理表AxFBRX)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKanriPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.管理表AxFBRX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents 管理表AxFBRX As AxFBR.AxFBRX
End Class
