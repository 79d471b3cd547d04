<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmimportData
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmimportData))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCsv = New System.Windows.Forms.TextBox
        Me.cmdImp = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.opNyu = New System.Windows.Forms.RadioButton
        Me.chkSkip = New System.Windows.Forms.CheckBox
        Me.cmbDenDate = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbSyCode = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbSu = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbBikoh = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdEnd = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.cmbTkCode = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.selPage = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lbMsg = New System.Windows.Forms.Label
        Me.dataView = New System.Windows.Forms.ListView
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.selPage.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCsv)
        Me.GroupBox1.Controls.Add(Me.cmdImp)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 68)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "インポートファイル名"
        '
        'txtCsv
        '
        Me.txtCsv.Location = New System.Drawing.Point(117, 18)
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
        Me.cmdImp.Size = New System.Drawing.Size(102, 27)
        Me.cmdImp.TabIndex = 0
        Me.cmdImp.Text = "csv指定"
        Me.cmdImp.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Controls.Add(Me.opNyu)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox2.Location = New System.Drawing.Point(15, 102)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(340, 48)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "伝票種別"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.ForeColor = System.Drawing.Color.Black
        Me.RadioButton1.Location = New System.Drawing.Point(170, 18)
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
        Me.opNyu.Location = New System.Drawing.Point(42, 18)
        Me.opNyu.Name = "opNyu"
        Me.opNyu.Size = New System.Drawing.Size(71, 16)
        Me.opNyu.TabIndex = 0
        Me.opNyu.TabStop = True
        Me.opNyu.Text = "入庫伝票"
        Me.opNyu.UseVisualStyleBackColor = True
        '
        'chkSkip
        '
        Me.chkSkip.AutoSize = True
        Me.chkSkip.Location = New System.Drawing.Point(32, 80)
        Me.chkSkip.Name = "chkSkip"
        Me.chkSkip.Size = New System.Drawing.Size(182, 16)
        Me.chkSkip.TabIndex = 3
        Me.chkSkip.Text = "一行目を見出しとしてスキップする"
        Me.chkSkip.UseVisualStyleBackColor = True
        '
        'cmbDenDate
        '
        Me.cmbDenDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDenDate.FormattingEnabled = True
        Me.cmbDenDate.Location = New System.Drawing.Point(89, 156)
        Me.cmbDenDate.Name = "cmbDenDate"
        Me.cmbDenDate.Size = New System.Drawing.Size(148, 20)
        Me.cmbDenDate.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(30, 159)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "伝票日付"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmbSyCode
        '
        Me.cmbSyCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSyCode.FormattingEnabled = True
        Me.cmbSyCode.Location = New System.Drawing.Point(89, 208)
        Me.cmbSyCode.Name = "cmbSyCode"
        Me.cmbSyCode.Size = New System.Drawing.Size(148, 20)
        Me.cmbSyCode.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(27, 211)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 12)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "商品コード"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmbSu
        '
        Me.cmbSu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSu.FormattingEnabled = True
        Me.cmbSu.Location = New System.Drawing.Point(89, 234)
        Me.cmbSu.Name = "cmbSu"
        Me.cmbSu.Size = New System.Drawing.Size(148, 20)
        Me.cmbSu.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(54, 237)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "数量"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbBikoh
        '
        Me.cmbBikoh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBikoh.FormattingEnabled = True
        Me.cmbBikoh.Location = New System.Drawing.Point(89, 260)
        Me.cmbBikoh.Name = "cmbBikoh"
        Me.cmbBikoh.Size = New System.Drawing.Size(202, 20)
        Me.cmbBikoh.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(54, 263)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "備考"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdOk
        '
        Me.cmdOk.Image = CType(resources.GetObject("cmdOk.Image"), System.Drawing.Image)
        Me.cmdOk.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOk.Location = New System.Drawing.Point(15, 300)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(95, 27)
        Me.cmdOk.TabIndex = 20
        Me.cmdOk.Text = "インポート"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdEnd
        '
        Me.cmdEnd.Location = New System.Drawing.Point(142, 300)
        Me.cmdEnd.Name = "cmdEnd"
        Me.cmdEnd.Size = New System.Drawing.Size(95, 27)
        Me.cmdEnd.TabIndex = 21
        Me.cmdEnd.Text = "閉じる"
        Me.cmdEnd.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Image = CType(resources.GetObject("cmdDel.Image"), System.Drawing.Image)
        Me.cmdDel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDel.Location = New System.Drawing.Point(15, 333)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(179, 27)
        Me.cmdDel.TabIndex = 22
        Me.cmdDel.Text = "伝票一括削除"
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmbTkCode
        '
        Me.cmbTkCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTkCode.FormattingEnabled = True
        Me.cmbTkCode.Location = New System.Drawing.Point(89, 182)
        Me.cmbTkCode.Name = "cmbTkCode"
        Me.cmbTkCode.Size = New System.Drawing.Size(148, 20)
        Me.cmbTkCode.TabIndex = 23
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(15, 185)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 12)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "取引先コード"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'selPage
        '
        Me.selPage.Controls.Add(Me.TabPage1)
        Me.selPage.Controls.Add(Me.TabPage2)
        Me.selPage.Location = New System.Drawing.Point(12, 9)
        Me.selPage.Name = "selPage"
        Me.selPage.SelectedIndex = 0
        Me.selPage.Size = New System.Drawing.Size(658, 412)
        Me.selPage.TabIndex = 25
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.cmdDel)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.cmdOk)
        Me.TabPage1.Controls.Add(Me.cmdEnd)
        Me.TabPage1.Controls.Add(Me.chkSkip)
        Me.TabPage1.Controls.Add(Me.cmbTkCode)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.cmbDenDate)
        Me.TabPage1.Controls.Add(Me.cmbBikoh)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.cmbSyCode)
        Me.TabPage1.Controls.Add(Me.cmbSu)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(650, 386)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "伝票データインポート"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.lbMsg)
        Me.TabPage2.Controls.Add(Me.dataView)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(650, 386)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "インポートデータ表示"
        '
        'lbMsg
        '
        Me.lbMsg.AutoSize = True
        Me.lbMsg.ForeColor = System.Drawing.Color.Black
        Me.lbMsg.Location = New System.Drawing.Point(16, 11)
        Me.lbMsg.Name = "lbMsg"
        Me.lbMsg.Size = New System.Drawing.Size(38, 12)
        Me.lbMsg.TabIndex = 0
        Me.lbMsg.Text = "Label6"
        '
        'dataView
        '
        Me.dataView.Location = New System.Drawing.Point(6, 28)
        Me.dataView.Name = "dataView"
        Me.dataView.Size = New System.Drawing.Size(481, 347)
        Me.dataView.TabIndex = 4
        Me.dataView.UseCompatibleStateImageBehavior = False
        '
        'frmimportData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(679, 433)
        Me.Controls.Add(Me.selPage)
        Me.MaximizeBox = False
        Me.Name = "frmimportData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "伝票データインポート処理"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.selPage.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCsv As System.Windows.Forms.TextBox
    Friend WithEvents cmdImp As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents opNyu As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents chkSkip As System.Windows.Forms.CheckBox
    Friend WithEvents cmbDenDate As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSyCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbSu As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbBikoh As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdEnd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmbTkCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents selPage As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lbMsg As System.Windows.Forms.Label
    Friend WithEvents dataView As System.Windows.Forms.ListView
End Class
