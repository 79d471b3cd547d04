<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportFT10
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportFT10))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCsv = New System.Windows.Forms.TextBox
        Me.cmdImp = New System.Windows.Forms.Button
        Me.chkSkip = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbTkCode = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbTkName = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbKana = New System.Windows.Forms.ComboBox
        Me.opShiire = New System.Windows.Forms.RadioButton
        Me.opTokui = New System.Windows.Forms.RadioButton
        Me.tabPage = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbShime = New System.Windows.Forms.ComboBox
        Me.cmbShiKin = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.dataView = New System.Windows.Forms.ListView
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.GroupBox1.SuspendLayout()
        Me.tabPage.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCsv)
        Me.GroupBox1.Controls.Add(Me.cmdImp)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(21, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 68)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "インポートファイル名"
        '
        'txtCsv
        '
        Me.txtCsv.Location = New System.Drawing.Point(106, 18)
        Me.txtCsv.Multiline = True
        Me.txtCsv.Name = "txtCsv"
        Me.txtCsv.Size = New System.Drawing.Size(217, 40)
        Me.txtCsv.TabIndex = 1
        '
        'cmdImp
        '
        Me.cmdImp.ForeColor = System.Drawing.Color.Black
        Me.cmdImp.Image = CType(resources.GetObject("cmdImp.Image"), System.Drawing.Image)
        Me.cmdImp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdImp.Location = New System.Drawing.Point(9, 28)
        Me.cmdImp.Name = "cmdImp"
        Me.cmdImp.Size = New System.Drawing.Size(91, 27)
        Me.cmdImp.TabIndex = 0
        Me.cmdImp.Text = "csv指定"
        Me.cmdImp.UseVisualStyleBackColor = True
        '
        'chkSkip
        '
        Me.chkSkip.AutoSize = True
        Me.chkSkip.Location = New System.Drawing.Point(36, 80)
        Me.chkSkip.Name = "chkSkip"
        Me.chkSkip.Size = New System.Drawing.Size(182, 16)
        Me.chkSkip.TabIndex = 2
        Me.chkSkip.Text = "一行目を見出しとしてスキップする"
        Me.chkSkip.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(28, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "取引先コード"
        '
        'cmbTkCode
        '
        Me.cmbTkCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTkCode.FormattingEnabled = True
        Me.cmbTkCode.Location = New System.Drawing.Point(103, 133)
        Me.cmbTkCode.Name = "cmbTkCode"
        Me.cmbTkCode.Size = New System.Drawing.Size(107, 20)
        Me.cmbTkCode.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(42, 166)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "取引先名"
        '
        'cmbTkName
        '
        Me.cmbTkName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTkName.FormattingEnabled = True
        Me.cmbTkName.Location = New System.Drawing.Point(101, 163)
        Me.cmbTkName.Name = "cmbTkName"
        Me.cmbTkName.Size = New System.Drawing.Size(243, 20)
        Me.cmbTkName.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(55, 192)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 12)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "フリガナ"
        '
        'cmbKana
        '
        Me.cmbKana.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKana.FormattingEnabled = True
        Me.cmbKana.Location = New System.Drawing.Point(101, 189)
        Me.cmbKana.Name = "cmbKana"
        Me.cmbKana.Size = New System.Drawing.Size(243, 20)
        Me.cmbKana.TabIndex = 2
        '
        'opShiire
        '
        Me.opShiire.AutoSize = True
        Me.opShiire.Location = New System.Drawing.Point(47, 102)
        Me.opShiire.Name = "opShiire"
        Me.opShiire.Size = New System.Drawing.Size(59, 16)
        Me.opShiire.TabIndex = 22
        Me.opShiire.TabStop = True
        Me.opShiire.Text = "仕入先"
        Me.opShiire.UseVisualStyleBackColor = True
        '
        'opTokui
        '
        Me.opTokui.AutoSize = True
        Me.opTokui.Location = New System.Drawing.Point(127, 102)
        Me.opTokui.Name = "opTokui"
        Me.opTokui.Size = New System.Drawing.Size(59, 16)
        Me.opTokui.TabIndex = 23
        Me.opTokui.TabStop = True
        Me.opTokui.Text = "出庫先"
        Me.opTokui.UseVisualStyleBackColor = True
        '
        'tabPage
        '
        Me.tabPage.Controls.Add(Me.TabPage1)
        Me.tabPage.Controls.Add(Me.TabPage2)
        Me.tabPage.Location = New System.Drawing.Point(9, 29)
        Me.tabPage.Name = "tabPage"
        Me.tabPage.SelectedIndex = 0
        Me.tabPage.Size = New System.Drawing.Size(615, 327)
        Me.tabPage.TabIndex = 43
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.cmbShime)
        Me.TabPage1.Controls.Add(Me.cmbShiKin)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.chkSkip)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.cmbKana)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.opShiire)
        Me.TabPage1.Controls.Add(Me.opTokui)
        Me.TabPage1.Controls.Add(Me.cmbTkName)
        Me.TabPage1.Controls.Add(Me.cmbTkCode)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(607, 301)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "取引先インポート"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(66, 218)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "締日"
        '
        'cmbShime
        '
        Me.cmbShime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShime.FormattingEnabled = True
        Me.cmbShime.Location = New System.Drawing.Point(101, 215)
        Me.cmbShime.Name = "cmbShime"
        Me.cmbShime.Size = New System.Drawing.Size(107, 20)
        Me.cmbShime.TabIndex = 3
        '
        'cmbShiKin
        '
        Me.cmbShiKin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShiKin.FormattingEnabled = True
        Me.cmbShiKin.Location = New System.Drawing.Point(101, 246)
        Me.cmbShiKin.Name = "cmbShiKin"
        Me.cmbShiKin.Size = New System.Drawing.Size(107, 20)
        Me.cmbShiKin.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(42, 249)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 12)
        Me.Label8.TabIndex = 34
        Me.Label8.Text = "期首残高"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.dataView)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(607, 301)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "インポートデータ表示"
        '
        'dataView
        '
        Me.dataView.Location = New System.Drawing.Point(6, 6)
        Me.dataView.Name = "dataView"
        Me.dataView.Size = New System.Drawing.Size(267, 285)
        Me.dataView.TabIndex = 2
        Me.dataView.UseCompatibleStateImageBehavior = False
        '
        'ToolStrip
        '
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(634, 25)
        Me.ToolStrip.TabIndex = 44
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'frmImportFT10
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 368)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.tabPage)
        Me.MaximizeBox = False
        Me.Name = "frmImportFT10"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "取引先インポート"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabPage.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCsv As System.Windows.Forms.TextBox
    Friend WithEvents cmdImp As System.Windows.Forms.Button
    Friend WithEvents chkSkip As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTkCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbTkName As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbKana As System.Windows.Forms.ComboBox
    Friend WithEvents opShiire As System.Windows.Forms.RadioButton
    Friend WithEvents opTokui As System.Windows.Forms.RadioButton
    Friend WithEvents tabPage As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents dataView As System.Windows.Forms.ListView
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmbShiKin As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbShime As System.Windows.Forms.ComboBox

    '追加ボタンオブジェクト変数定義
    Private toolStripItemUpd As System.Windows.Forms.ToolStripButton = New System.Windows.Forms.ToolStripButton()
    Private toolStripItemDel As System.Windows.Forms.ToolStripButton = New System.Windows.Forms.ToolStripButton()
    Private toolStripSep As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
    Private toolStripItemEnd As System.Windows.Forms.ToolStripButton = New System.Windows.Forms.ToolStripButton()


End Class
