<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportFS30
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportFS30))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCsv = New System.Windows.Forms.TextBox
        Me.cmdImp = New System.Windows.Forms.Button
        Me.chkSkip = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbSyCode = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbBunCode = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbSyName = New System.Windows.Forms.ComboBox
        Me.cmbKikaku = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbTani = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbKana = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbGenka = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.opHikazei = New System.Windows.Forms.RadioButton
        Me.opKeigenZei = New System.Windows.Forms.RadioButton
        Me.opUchiZei = New System.Windows.Forms.RadioButton
        Me.opSotoZei = New System.Windows.Forms.RadioButton
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.tabPage = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.dataView = New System.Windows.Forms.ListView
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        Me.GroupBox1.Location = New System.Drawing.Point(22, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 68)
        Me.GroupBox1.TabIndex = 0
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
        Me.chkSkip.Location = New System.Drawing.Point(46, 81)
        Me.chkSkip.Name = "chkSkip"
        Me.chkSkip.Size = New System.Drawing.Size(182, 16)
        Me.chkSkip.TabIndex = 1
        Me.chkSkip.Text = "一行目を見出しとしてスキップする"
        Me.chkSkip.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(47, 106)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "商品コード"
        '
        'cmbSyCode
        '
        Me.cmbSyCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSyCode.FormattingEnabled = True
        Me.cmbSyCode.Location = New System.Drawing.Point(116, 103)
        Me.cmbSyCode.Name = "cmbSyCode"
        Me.cmbSyCode.Size = New System.Drawing.Size(107, 20)
        Me.cmbSyCode.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(44, 129)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "分類コード"
        '
        'cmbBunCode
        '
        Me.cmbBunCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBunCode.FormattingEnabled = True
        Me.cmbBunCode.Location = New System.Drawing.Point(116, 126)
        Me.cmbBunCode.Name = "cmbBunCode"
        Me.cmbBunCode.Size = New System.Drawing.Size(107, 20)
        Me.cmbBunCode.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(59, 153)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "商品名"
        '
        'cmbSyName
        '
        Me.cmbSyName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSyName.FormattingEnabled = True
        Me.cmbSyName.Location = New System.Drawing.Point(116, 150)
        Me.cmbSyName.Name = "cmbSyName"
        Me.cmbSyName.Size = New System.Drawing.Size(243, 20)
        Me.cmbSyName.TabIndex = 2
        '
        'cmbKikaku
        '
        Me.cmbKikaku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKikaku.FormattingEnabled = True
        Me.cmbKikaku.Location = New System.Drawing.Point(116, 199)
        Me.cmbKikaku.Name = "cmbKikaku"
        Me.cmbKikaku.Size = New System.Drawing.Size(243, 20)
        Me.cmbKikaku.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(70, 202)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "規格"
        '
        'cmbTani
        '
        Me.cmbTani.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTani.FormattingEnabled = True
        Me.cmbTani.Location = New System.Drawing.Point(116, 225)
        Me.cmbTani.Name = "cmbTani"
        Me.cmbTani.Size = New System.Drawing.Size(107, 20)
        Me.cmbTani.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(70, 228)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "単位"
        '
        'cmbKana
        '
        Me.cmbKana.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKana.FormattingEnabled = True
        Me.cmbKana.Location = New System.Drawing.Point(116, 176)
        Me.cmbKana.Name = "cmbKana"
        Me.cmbKana.Size = New System.Drawing.Size(243, 20)
        Me.cmbKana.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(59, 179)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 12)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "フリガナ"
        '
        'cmbGenka
        '
        Me.cmbGenka.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGenka.FormattingEnabled = True
        Me.cmbGenka.Location = New System.Drawing.Point(116, 251)
        Me.cmbGenka.Name = "cmbGenka"
        Me.cmbGenka.Size = New System.Drawing.Size(107, 20)
        Me.cmbGenka.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(47, 254)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 12)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "仕入単価"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.opHikazei)
        Me.GroupBox2.Controls.Add(Me.opKeigenZei)
        Me.GroupBox2.Controls.Add(Me.opUchiZei)
        Me.GroupBox2.Controls.Add(Me.opSotoZei)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox2.Location = New System.Drawing.Point(22, 295)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(264, 46)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "課税方法デフォルト"
        '
        'opHikazei
        '
        Me.opHikazei.AutoSize = True
        Me.opHikazei.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opHikazei.Location = New System.Drawing.Point(191, 18)
        Me.opHikazei.Name = "opHikazei"
        Me.opHikazei.Size = New System.Drawing.Size(59, 16)
        Me.opHikazei.TabIndex = 23
        Me.opHikazei.TabStop = True
        Me.opHikazei.Text = "非課税"
        Me.opHikazei.UseVisualStyleBackColor = True
        '
        'opKeigenZei
        '
        Me.opKeigenZei.AutoSize = True
        Me.opKeigenZei.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opKeigenZei.Location = New System.Drawing.Point(126, 18)
        Me.opKeigenZei.Name = "opKeigenZei"
        Me.opKeigenZei.Size = New System.Drawing.Size(59, 16)
        Me.opKeigenZei.TabIndex = 2
        Me.opKeigenZei.TabStop = True
        Me.opKeigenZei.Text = "軽減税"
        Me.opKeigenZei.UseVisualStyleBackColor = True
        '
        'opUchiZei
        '
        Me.opUchiZei.AutoSize = True
        Me.opUchiZei.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opUchiZei.Location = New System.Drawing.Point(70, 18)
        Me.opUchiZei.Name = "opUchiZei"
        Me.opUchiZei.Size = New System.Drawing.Size(47, 16)
        Me.opUchiZei.TabIndex = 1
        Me.opUchiZei.TabStop = True
        Me.opUchiZei.Text = "内税"
        Me.opUchiZei.UseVisualStyleBackColor = True
        '
        'opSotoZei
        '
        Me.opSotoZei.AutoSize = True
        Me.opSotoZei.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opSotoZei.Location = New System.Drawing.Point(17, 18)
        Me.opSotoZei.Name = "opSotoZei"
        Me.opSotoZei.Size = New System.Drawing.Size(47, 16)
        Me.opSotoZei.TabIndex = 0
        Me.opSotoZei.TabStop = True
        Me.opSotoZei.Text = "外税"
        Me.opSotoZei.UseVisualStyleBackColor = True
        '
        'ToolStrip
        '
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(684, 25)
        Me.ToolStrip.TabIndex = 23
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'tabPage
        '
        Me.tabPage.Controls.Add(Me.TabPage1)
        Me.tabPage.Controls.Add(Me.TabPage2)
        Me.tabPage.Location = New System.Drawing.Point(12, 27)
        Me.tabPage.Name = "tabPage"
        Me.tabPage.SelectedIndex = 0
        Me.tabPage.Size = New System.Drawing.Size(665, 395)
        Me.tabPage.TabIndex = 24
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.chkSkip)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.cmbSyCode)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.cmbGenka)
        Me.TabPage1.Controls.Add(Me.cmbBunCode)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.cmbKana)
        Me.TabPage1.Controls.Add(Me.cmbTani)
        Me.TabPage1.Controls.Add(Me.cmbSyName)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.cmbKikaku)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(657, 369)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "商品インポート"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.dataView)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(657, 369)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "インポートデータ表示"
        '
        'dataView
        '
        Me.dataView.Location = New System.Drawing.Point(6, 6)
        Me.dataView.Name = "dataView"
        Me.dataView.Size = New System.Drawing.Size(267, 348)
        Me.dataView.TabIndex = 2
        Me.dataView.UseCompatibleStateImageBehavior = False
        '
        'frmImportFS30
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 427)
        Me.Controls.Add(Me.tabPage)
        Me.Controls.Add(Me.ToolStrip)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportFS30"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "商品インポート"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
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
    Friend WithEvents cmbSyCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbBunCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbSyName As System.Windows.Forms.ComboBox
    Friend WithEvents cmbKikaku As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbTani As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbKana As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbGenka As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents opHikazei As System.Windows.Forms.RadioButton
    Friend WithEvents opKeigenZei As System.Windows.Forms.RadioButton
    Friend WithEvents opUchiZei As System.Windows.Forms.RadioButton
    Friend WithEvents opSotoZei As System.Windows.Forms.RadioButton
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents tabPage As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents dataView As System.Windows.Forms.ListView
End Class
