<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMT10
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.opdel = New System.Windows.Forms.RadioButton
        Me.opsyu = New System.Windows.Forms.RadioButton
        Me.opent = New System.Windows.Forms.RadioButton
        Me.selTab = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.cmbtkZh = New System.Windows.Forms.ComboBox
        Me.cmbtkKh = New System.Windows.Forms.ComboBox
        Me.chktkSel = New System.Windows.Forms.CheckBox
        Me.txttkZan = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.cmbtkZei = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmbtkDay = New System.Windows.Forms.ComboBox
        Me.cmbtkSight = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbtkShime = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.shiFuri = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.shiName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.shiCode = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.syuFuri = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.syuName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.syuCode = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.tklist = New System.Windows.Forms.ListBox
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbJyo = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        Me.selTab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.opdel)
        Me.GroupBox1.Controls.Add(Me.opsyu)
        Me.GroupBox1.Controls.Add(Me.opent)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(12, 28)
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
        Me.selTab.Location = New System.Drawing.Point(215, 28)
        Me.selTab.Name = "selTab"
        Me.selTab.SelectedIndex = 0
        Me.selTab.Size = New System.Drawing.Size(322, 317)
        Me.selTab.TabIndex = 25
        Me.selTab.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.txttkZan)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.cmbtkZei)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.cmbtkDay)
        Me.TabPage1.Controls.Add(Me.cmbtkSight)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.cmbtkShime)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.shiFuri)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.shiName)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.shiCode)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(314, 291)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "仕入先"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.cmbtkZh)
        Me.GroupBox2.Controls.Add(Me.cmbtkKh)
        Me.GroupBox2.Controls.Add(Me.chktkSel)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox2.Location = New System.Drawing.Point(18, 208)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(282, 69)
        Me.GroupBox2.TabIndex = 62
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "端数処理個別指定"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(137, 45)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(29, 12)
        Me.Label31.TabIndex = 62
        Me.Label31.Text = "税額"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(137, 19)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 12)
        Me.Label30.TabIndex = 61
        Me.Label30.Text = "金額"
        '
        'cmbtkZh
        '
        Me.cmbtkZh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtkZh.FormattingEnabled = True
        Me.cmbtkZh.Location = New System.Drawing.Point(172, 42)
        Me.cmbtkZh.Name = "cmbtkZh"
        Me.cmbtkZh.Size = New System.Drawing.Size(84, 20)
        Me.cmbtkZh.TabIndex = 20
        '
        'cmbtkKh
        '
        Me.cmbtkKh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtkKh.FormattingEnabled = True
        Me.cmbtkKh.Location = New System.Drawing.Point(172, 16)
        Me.cmbtkKh.Name = "cmbtkKh"
        Me.cmbtkKh.Size = New System.Drawing.Size(84, 20)
        Me.cmbtkKh.TabIndex = 16
        '
        'chktkSel
        '
        Me.chktkSel.AutoSize = True
        Me.chktkSel.ForeColor = System.Drawing.Color.Black
        Me.chktkSel.Location = New System.Drawing.Point(6, 18)
        Me.chktkSel.Name = "chktkSel"
        Me.chktkSel.Size = New System.Drawing.Size(100, 16)
        Me.chktkSel.TabIndex = 15
        Me.chktkSel.Text = "個別指定を行う"
        Me.chktkSel.UseVisualStyleBackColor = True
        '
        'txttkZan
        '
        Me.txttkZan.Location = New System.Drawing.Point(89, 179)
        Me.txttkZan.MaxLength = 13
        Me.txttkZan.Name = "txttkZan"
        Me.txttkZan.Size = New System.Drawing.Size(84, 19)
        Me.txttkZan.TabIndex = 61
        Me.txttkZan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.Color.Navy
        Me.Label29.Location = New System.Drawing.Point(31, 182)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(53, 12)
        Me.Label29.TabIndex = 60
        Me.Label29.Text = "期首残高"
        '
        'cmbtkZei
        '
        Me.cmbtkZei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtkZei.FormattingEnabled = True
        Me.cmbtkZei.Location = New System.Drawing.Point(89, 150)
        Me.cmbtkZei.Name = "cmbtkZei"
        Me.cmbtkZei.Size = New System.Drawing.Size(84, 20)
        Me.cmbtkZei.TabIndex = 58
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(42, 153)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 12)
        Me.Label16.TabIndex = 57
        Me.Label16.Text = "税通知"
        '
        'cmbtkDay
        '
        Me.cmbtkDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtkDay.FormattingEnabled = True
        Me.cmbtkDay.Location = New System.Drawing.Point(179, 121)
        Me.cmbtkDay.Name = "cmbtkDay"
        Me.cmbtkDay.Size = New System.Drawing.Size(84, 20)
        Me.cmbtkDay.TabIndex = 56
        '
        'cmbtkSight
        '
        Me.cmbtkSight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtkSight.FormattingEnabled = True
        Me.cmbtkSight.Location = New System.Drawing.Point(89, 121)
        Me.cmbtkSight.Name = "cmbtkSight"
        Me.cmbtkSight.Size = New System.Drawing.Size(84, 20)
        Me.cmbtkSight.TabIndex = 55
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(55, 121)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 12)
        Me.Label15.TabIndex = 54
        Me.Label15.Text = "約定"
        '
        'cmbtkShime
        '
        Me.cmbtkShime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtkShime.FormattingEnabled = True
        Me.cmbtkShime.Location = New System.Drawing.Point(90, 90)
        Me.cmbtkShime.Name = "cmbtkShime"
        Me.cmbtkShime.Size = New System.Drawing.Size(84, 20)
        Me.cmbtkShime.TabIndex = 53
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(55, 93)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 12)
        Me.Label14.TabIndex = 52
        Me.Label14.Text = "締日"
        '
        'shiFuri
        '
        Me.shiFuri.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiFuri.Location = New System.Drawing.Point(89, 63)
        Me.shiFuri.MaxLength = 15
        Me.shiFuri.Name = "shiFuri"
        Me.shiFuri.Size = New System.Drawing.Size(166, 19)
        Me.shiFuri.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(43, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 12)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "フリガナ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shiName
        '
        Me.shiName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiName.Location = New System.Drawing.Point(89, 38)
        Me.shiName.MaxLength = 15
        Me.shiName.Name = "shiName"
        Me.shiName.Size = New System.Drawing.Size(166, 19)
        Me.shiName.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(30, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "仕入先名"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shiCode
        '
        Me.shiCode.Location = New System.Drawing.Point(90, 13)
        Me.shiCode.MaxLength = 13
        Me.shiCode.Name = "shiCode"
        Me.shiCode.Size = New System.Drawing.Size(90, 19)
        Me.shiCode.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(16, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 12)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "仕入先コード"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.syuFuri)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.syuName)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.syuCode)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(314, 291)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "出庫先"
        '
        'syuFuri
        '
        Me.syuFuri.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.syuFuri.Location = New System.Drawing.Point(89, 63)
        Me.syuFuri.MaxLength = 15
        Me.syuFuri.Name = "syuFuri"
        Me.syuFuri.Size = New System.Drawing.Size(166, 19)
        Me.syuFuri.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(43, 63)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 12)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "フリガナ"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'syuName
        '
        Me.syuName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.syuName.Location = New System.Drawing.Point(89, 38)
        Me.syuName.MaxLength = 15
        Me.syuName.Name = "syuName"
        Me.syuName.Size = New System.Drawing.Size(166, 19)
        Me.syuName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(30, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "出庫先名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'syuCode
        '
        Me.syuCode.Location = New System.Drawing.Point(90, 13)
        Me.syuCode.MaxLength = 13
        Me.syuCode.Name = "syuCode"
        Me.syuCode.Size = New System.Drawing.Size(99, 19)
        Me.syuCode.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(16, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 12)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "出庫先コード"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tklist
        '
        Me.tklist.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tklist.FormattingEnabled = True
        Me.tklist.HorizontalScrollbar = True
        Me.tklist.ItemHeight = 12
        Me.tklist.Location = New System.Drawing.Point(12, 114)
        Me.tklist.Name = "tklist"
        Me.tklist.Size = New System.Drawing.Size(184, 148)
        Me.tklist.TabIndex = 33
        '
        'ToolStrip
        '
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(549, 25)
        Me.ToolStrip.TabIndex = 41
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(21, 86)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "検索条件"
        '
        'cmbJyo
        '
        Me.cmbJyo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJyo.FormattingEnabled = True
        Me.cmbJyo.Location = New System.Drawing.Point(80, 83)
        Me.cmbJyo.Name = "cmbJyo"
        Me.cmbJyo.Size = New System.Drawing.Size(104, 20)
        Me.cmbJyo.TabIndex = 43
        '
        'frmMT10
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(549, 353)
        Me.Controls.Add(Me.cmbJyo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.tklist)
        Me.Controls.Add(Me.selTab)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.Name = "frmMT10"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "取引先設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.selTab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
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
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents syuCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents syuName As System.Windows.Forms.TextBox
    Friend WithEvents tklist As System.Windows.Forms.ListBox
    Friend WithEvents shiName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents shiCode As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents shiFuri As System.Windows.Forms.TextBox
    Friend WithEvents syuFuri As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbJyo As System.Windows.Forms.ComboBox
    Friend WithEvents cmbtkShime As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cmbtkZh As System.Windows.Forms.ComboBox
    Friend WithEvents cmbtkKh As System.Windows.Forms.ComboBox
    Friend WithEvents chktkSel As System.Windows.Forms.CheckBox
    Friend WithEvents txttkZan As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmbtkZei As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbtkDay As System.Windows.Forms.ComboBox
    Friend WithEvents cmbtkSight As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
