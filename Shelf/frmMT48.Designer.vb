<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMT48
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.opdel = New System.Windows.Forms.RadioButton()
        Me.opsyu = New System.Windows.Forms.RadioButton()
        Me.opent = New System.Windows.Forms.RadioButton()
        Me.selTab = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.shilist = New System.Windows.Forms.ListBox()
        Me.shibikoh = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.harlist = New System.Windows.Forms.ListBox()
        Me.harbikoh = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.syulist = New System.Windows.Forms.ListBox()
        Me.syubikoh = New System.Windows.Forms.TextBox()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.GroupBox1.SuspendLayout()
        Me.selTab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.opdel)
        Me.GroupBox1.Controls.Add(Me.opsyu)
        Me.GroupBox1.Controls.Add(Me.opent)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(49, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(184, 46)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "処理選択"
        '
        'opdel
        '
        Me.opdel.AutoSize = True
        Me.opdel.ForeColor = System.Drawing.Color.Black
        Me.opdel.Location = New System.Drawing.Point(125, 18)
        Me.opdel.Name = "opdel"
        Me.opdel.Size = New System.Drawing.Size(47, 16)
        Me.opdel.TabIndex = 8
        Me.opdel.Text = "削除"
        Me.opdel.UseVisualStyleBackColor = True
        '
        'opsyu
        '
        Me.opsyu.AutoSize = True
        Me.opsyu.ForeColor = System.Drawing.Color.Black
        Me.opsyu.Location = New System.Drawing.Point(72, 18)
        Me.opsyu.Name = "opsyu"
        Me.opsyu.Size = New System.Drawing.Size(47, 16)
        Me.opsyu.TabIndex = 7
        Me.opsyu.Text = "修正"
        Me.opsyu.UseVisualStyleBackColor = True
        '
        'opent
        '
        Me.opent.AutoSize = True
        Me.opent.ForeColor = System.Drawing.Color.Black
        Me.opent.Location = New System.Drawing.Point(19, 18)
        Me.opent.Name = "opent"
        Me.opent.Size = New System.Drawing.Size(47, 16)
        Me.opent.TabIndex = 6
        Me.opent.Text = "登録"
        Me.opent.UseVisualStyleBackColor = True
        '
        'selTab
        '
        Me.selTab.Controls.Add(Me.TabPage1)
        Me.selTab.Controls.Add(Me.TabPage2)
        Me.selTab.Controls.Add(Me.TabPage3)
        Me.selTab.Location = New System.Drawing.Point(13, 84)
        Me.selTab.Name = "selTab"
        Me.selTab.SelectedIndex = 0
        Me.selTab.Size = New System.Drawing.Size(255, 193)
        Me.selTab.TabIndex = 4
        Me.selTab.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.shilist)
        Me.TabPage1.Controls.Add(Me.shibikoh)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(247, 167)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "仕入"
        '
        'shilist
        '
        Me.shilist.FormattingEnabled = True
        Me.shilist.HorizontalScrollbar = True
        Me.shilist.ItemHeight = 12
        Me.shilist.Location = New System.Drawing.Point(15, 67)
        Me.shilist.Name = "shilist"
        Me.shilist.Size = New System.Drawing.Size(214, 88)
        Me.shilist.TabIndex = 1
        '
        'shibikoh
        '
        Me.shibikoh.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shibikoh.Location = New System.Drawing.Point(15, 12)
        Me.shibikoh.MaxLength = 256
        Me.shibikoh.Multiline = True
        Me.shibikoh.Name = "shibikoh"
        Me.shibikoh.Size = New System.Drawing.Size(214, 49)
        Me.shibikoh.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.harlist)
        Me.TabPage2.Controls.Add(Me.harbikoh)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(247, 167)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "支払"
        '
        'harlist
        '
        Me.harlist.FormattingEnabled = True
        Me.harlist.HorizontalScrollbar = True
        Me.harlist.ItemHeight = 12
        Me.harlist.Location = New System.Drawing.Point(15, 67)
        Me.harlist.Name = "harlist"
        Me.harlist.Size = New System.Drawing.Size(214, 88)
        Me.harlist.TabIndex = 2
        '
        'harbikoh
        '
        Me.harbikoh.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.harbikoh.Location = New System.Drawing.Point(15, 12)
        Me.harbikoh.MaxLength = 256
        Me.harbikoh.Multiline = True
        Me.harbikoh.Name = "harbikoh"
        Me.harbikoh.Size = New System.Drawing.Size(214, 49)
        Me.harbikoh.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.syulist)
        Me.TabPage3.Controls.Add(Me.syubikoh)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(247, 167)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "出庫"
        '
        'syulist
        '
        Me.syulist.FormattingEnabled = True
        Me.syulist.HorizontalScrollbar = True
        Me.syulist.ItemHeight = 12
        Me.syulist.Location = New System.Drawing.Point(15, 67)
        Me.syulist.Name = "syulist"
        Me.syulist.Size = New System.Drawing.Size(214, 88)
        Me.syulist.TabIndex = 3
        '
        'syubikoh
        '
        Me.syubikoh.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.syubikoh.Location = New System.Drawing.Point(15, 12)
        Me.syubikoh.MaxLength = 256
        Me.syubikoh.Multiline = True
        Me.syubikoh.Name = "syubikoh"
        Me.syubikoh.Size = New System.Drawing.Size(214, 49)
        Me.syubikoh.TabIndex = 2
        '
        'ToolStrip
        '
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(280, 25)
        Me.ToolStrip.TabIndex = 42
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'frmMT48
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(280, 282)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.selTab)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.Name = "frmMT48"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "備考設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.selTab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents opdel As System.Windows.Forms.RadioButton
    Friend WithEvents opsyu As System.Windows.Forms.RadioButton
    Friend WithEvents opent As System.Windows.Forms.RadioButton
    Friend WithEvents selTab As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents shilist As System.Windows.Forms.ListBox
    Friend WithEvents shibikoh As System.Windows.Forms.TextBox
    Friend WithEvents harlist As System.Windows.Forms.ListBox
    Friend WithEvents harbikoh As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents syulist As System.Windows.Forms.ListBox
    Friend WithEvents syubikoh As System.Windows.Forms.TextBox
End Class
