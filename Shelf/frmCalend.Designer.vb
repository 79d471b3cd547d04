<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalend
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents MonthCalend As System.Windows.Forms.MonthCalendar
    Friend WithEvents chkDateOn As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MonthCalend = New System.Windows.Forms.MonthCalendar
        Me.chkDateOn = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'MonthCalend
        '
        Me.MonthCalend.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MonthCalend.Location = New System.Drawing.Point(5, 4)
        Me.MonthCalend.Name = "MonthCalend"
        Me.MonthCalend.TabIndex = 0
        '
        'chkDateOn
        '
        Me.chkDateOn.AutoSize = True
        Me.chkDateOn.Location = New System.Drawing.Point(24, 196)
        Me.chkDateOn.Name = "chkDateOn"
        Me.chkDateOn.Size = New System.Drawing.Size(170, 16)
        Me.chkDateOn.TabIndex = 1
        Me.chkDateOn.Text = "選択値を伝票日付にセットする"
        Me.chkDateOn.UseVisualStyleBackColor = True
        '
        'frmCalend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(231, 215)
        Me.Controls.Add(Me.chkDateOn)
        Me.Controls.Add(Me.MonthCalend)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalend"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "カレンダー"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
