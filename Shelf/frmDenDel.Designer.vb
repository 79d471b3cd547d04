<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDenDel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDenDel))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.opNyu = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbEndDay = New System.Windows.Forms.ComboBox
        Me.cmbEndMonth = New System.Windows.Forms.ComboBox
        Me.cmbEndNen = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbStartDay = New System.Windows.Forms.ComboBox
        Me.cmbStartMonth = New System.Windows.Forms.ComboBox
        Me.cmbStartNen = New System.Windows.Forms.ComboBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.toolstripDel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.toolstripEnd = New System.Windows.Forms.ToolStripButton
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Controls.Add(Me.opNyu)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox2.Location = New System.Drawing.Point(12, 111)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(205, 48)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "伝票種別"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.ForeColor = System.Drawing.Color.Black
        Me.RadioButton1.Location = New System.Drawing.Point(118, 18)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "出庫伝票"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'opNyu
        '
        Me.opNyu.AutoSize = True
        Me.opNyu.ForeColor = System.Drawing.Color.Black
        Me.opNyu.Location = New System.Drawing.Point(30, 18)
        Me.opNyu.Name = "opNyu"
        Me.opNyu.Size = New System.Drawing.Size(71, 16)
        Me.opNyu.TabIndex = 0
        Me.opNyu.TabStop = True
        Me.opNyu.Text = "入庫伝票"
        Me.opNyu.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbEndDay)
        Me.GroupBox1.Controls.Add(Me.cmbEndMonth)
        Me.GroupBox1.Controls.Add(Me.cmbEndNen)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbStartDay)
        Me.GroupBox1.Controls.Add(Me.cmbStartMonth)
        Me.GroupBox1.Controls.Add(Me.cmbStartNen)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(12, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(205, 77)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "削除範囲指定"
        '
        'cmbEndDay
        '
        Me.cmbEndDay.DropDownHeight = 88
        Me.cmbEndDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEndDay.FormattingEnabled = True
        Me.cmbEndDay.IntegralHeight = False
        Me.cmbEndDay.Location = New System.Drawing.Point(151, 44)
        Me.cmbEndDay.Name = "cmbEndDay"
        Me.cmbEndDay.Size = New System.Drawing.Size(38, 20)
        Me.cmbEndDay.TabIndex = 44
        '
        'cmbEndMonth
        '
        Me.cmbEndMonth.DropDownHeight = 88
        Me.cmbEndMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEndMonth.FormattingEnabled = True
        Me.cmbEndMonth.IntegralHeight = False
        Me.cmbEndMonth.Location = New System.Drawing.Point(107, 44)
        Me.cmbEndMonth.Name = "cmbEndMonth"
        Me.cmbEndMonth.Size = New System.Drawing.Size(38, 20)
        Me.cmbEndMonth.TabIndex = 7
        '
        'cmbEndNen
        '
        Me.cmbEndNen.DropDownHeight = 88
        Me.cmbEndNen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEndNen.FormattingEnabled = True
        Me.cmbEndNen.IntegralHeight = False
        Me.cmbEndNen.Location = New System.Drawing.Point(48, 44)
        Me.cmbEndNen.Name = "cmbEndNen"
        Me.cmbEndNen.Size = New System.Drawing.Size(53, 20)
        Me.cmbEndNen.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(16, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "～"
        '
        'cmbStartDay
        '
        Me.cmbStartDay.DropDownHeight = 88
        Me.cmbStartDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStartDay.FormattingEnabled = True
        Me.cmbStartDay.IntegralHeight = False
        Me.cmbStartDay.Location = New System.Drawing.Point(151, 18)
        Me.cmbStartDay.Name = "cmbStartDay"
        Me.cmbStartDay.Size = New System.Drawing.Size(38, 20)
        Me.cmbStartDay.TabIndex = 4
        '
        'cmbStartMonth
        '
        Me.cmbStartMonth.DropDownHeight = 88
        Me.cmbStartMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStartMonth.FormattingEnabled = True
        Me.cmbStartMonth.IntegralHeight = False
        Me.cmbStartMonth.Location = New System.Drawing.Point(107, 18)
        Me.cmbStartMonth.Name = "cmbStartMonth"
        Me.cmbStartMonth.Size = New System.Drawing.Size(38, 20)
        Me.cmbStartMonth.TabIndex = 3
        '
        'cmbStartNen
        '
        Me.cmbStartNen.DropDownHeight = 88
        Me.cmbStartNen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStartNen.FormattingEnabled = True
        Me.cmbStartNen.IntegralHeight = False
        Me.cmbStartNen.Location = New System.Drawing.Point(48, 18)
        Me.cmbStartNen.Name = "cmbStartNen"
        Me.cmbStartNen.Size = New System.Drawing.Size(53, 20)
        Me.cmbStartNen.TabIndex = 2
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolstripDel, Me.ToolStripSeparator1, Me.toolstripEnd})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(233, 25)
        Me.ToolStrip1.TabIndex = 43
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'toolstripDel
        '
        Me.toolstripDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolstripDel.Image = CType(resources.GetObject("toolstripDel.Image"), System.Drawing.Image)
        Me.toolstripDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolstripDel.Name = "toolstripDel"
        Me.toolstripDel.Size = New System.Drawing.Size(23, 22)
        Me.toolstripDel.Text = "削除"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'toolstripEnd
        '
        Me.toolstripEnd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolstripEnd.Image = CType(resources.GetObject("toolstripEnd.Image"), System.Drawing.Image)
        Me.toolstripEnd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolstripEnd.Name = "toolstripEnd"
        Me.toolstripEnd.Size = New System.Drawing.Size(23, 22)
        Me.toolstripEnd.Text = "閉じる"
        '
        'frmDenDel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(233, 168)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDenDel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "伝票一括削除"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents opNyu As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbStartNen As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStartMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStartDay As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents toolstripDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolstripEnd As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbEndDay As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEndMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEndNen As System.Windows.Forms.ComboBox

End Class
