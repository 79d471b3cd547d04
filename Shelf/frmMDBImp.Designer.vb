<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMDBImp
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
        Me.gpBox = New System.Windows.Forms.GroupBox
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.btnSelect = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnEnd = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtSend = New System.Windows.Forms.TextBox
        Me.btnPut = New System.Windows.Forms.Button
        Me.gpBox.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpBox
        '
        Me.gpBox.Controls.Add(Me.txtPath)
        Me.gpBox.Controls.Add(Me.btnSelect)
        Me.gpBox.ForeColor = System.Drawing.Color.Navy
        Me.gpBox.Location = New System.Drawing.Point(5, 8)
        Me.gpBox.Name = "gpBox"
        Me.gpBox.Size = New System.Drawing.Size(401, 50)
        Me.gpBox.TabIndex = 1
        Me.gpBox.TabStop = False
        Me.gpBox.Text = "インポートデータベース(既存)を選択"
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(10, 18)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.ReadOnly = True
        Me.txtPath.Size = New System.Drawing.Size(281, 19)
        Me.txtPath.TabIndex = 0
        Me.txtPath.TabStop = False
        '
        'btnSelect
        '
        Me.btnSelect.ForeColor = System.Drawing.Color.Black
        Me.btnSelect.Location = New System.Drawing.Point(297, 12)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(93, 30)
        Me.btnSelect.TabIndex = 2
        Me.btnSelect.Text = "インポート選択"
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(175, 120)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(93, 30)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "インポート実行"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnEnd
        '
        Me.btnEnd.Location = New System.Drawing.Point(302, 120)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(93, 30)
        Me.btnEnd.TabIndex = 4
        Me.btnEnd.Text = "キャンセル"
        Me.btnEnd.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtSend)
        Me.GroupBox1.Controls.Add(Me.btnPut)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(5, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(401, 50)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "インポート先フォルダを選択"
        '
        'txtSend
        '
        Me.txtSend.Location = New System.Drawing.Point(10, 18)
        Me.txtSend.Name = "txtSend"
        Me.txtSend.ReadOnly = True
        Me.txtSend.Size = New System.Drawing.Size(281, 19)
        Me.txtSend.TabIndex = 0
        Me.txtSend.TabStop = False
        '
        'btnPut
        '
        Me.btnPut.ForeColor = System.Drawing.Color.Black
        Me.btnPut.Location = New System.Drawing.Point(297, 12)
        Me.btnPut.Name = "btnPut"
        Me.btnPut.Size = New System.Drawing.Size(93, 30)
        Me.btnPut.TabIndex = 2
        Me.btnPut.Text = "出力先選択"
        Me.btnPut.UseVisualStyleBackColor = True
        '
        'frmMDBImp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(415, 157)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.gpBox)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMDBImp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "データベースインポート"
        Me.gpBox.ResumeLayout(False)
        Me.gpBox.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gpBox As System.Windows.Forms.GroupBox
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSend As System.Windows.Forms.TextBox
    Friend WithEvents btnPut As System.Windows.Forms.Button
End Class
