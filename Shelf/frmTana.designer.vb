Partial Class frmTana
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTana))
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.cmbNen = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.opCode = New System.Windows.Forms.RadioButton
        Me.opBun = New System.Windows.Forms.RadioButton
        Me.opTana = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.tanaPage = New System.Windows.Forms.TabControl
        Me.tanaPrtPage = New System.Windows.Forms.TabPage
        Me.printView = New System.Windows.Forms.ListView
        Me.tanaInPage = New System.Windows.Forms.TabPage
        Me.txtTanka15 = New System.Windows.Forms.TextBox
        Me.txtTanka14 = New System.Windows.Forms.TextBox
        Me.txtTanka13 = New System.Windows.Forms.TextBox
        Me.txtTanka12 = New System.Windows.Forms.TextBox
        Me.txtTanka11 = New System.Windows.Forms.TextBox
        Me.txtTanka10 = New System.Windows.Forms.TextBox
        Me.txtTanka9 = New System.Windows.Forms.TextBox
        Me.txtTanka8 = New System.Windows.Forms.TextBox
        Me.txtTanka7 = New System.Windows.Forms.TextBox
        Me.txtTanka6 = New System.Windows.Forms.TextBox
        Me.txtTanka5 = New System.Windows.Forms.TextBox
        Me.txtTanka4 = New System.Windows.Forms.TextBox
        Me.txtTanka3 = New System.Windows.Forms.TextBox
        Me.txtTanka2 = New System.Windows.Forms.TextBox
        Me.txtSu15 = New System.Windows.Forms.TextBox
        Me.txtSu14 = New System.Windows.Forms.TextBox
        Me.txtSu13 = New System.Windows.Forms.TextBox
        Me.txtSu12 = New System.Windows.Forms.TextBox
        Me.txtSu11 = New System.Windows.Forms.TextBox
        Me.txtSu10 = New System.Windows.Forms.TextBox
        Me.txtSu9 = New System.Windows.Forms.TextBox
        Me.txtSu8 = New System.Windows.Forms.TextBox
        Me.txtSu7 = New System.Windows.Forms.TextBox
        Me.txtSu6 = New System.Windows.Forms.TextBox
        Me.txtSu5 = New System.Windows.Forms.TextBox
        Me.txtSu4 = New System.Windows.Forms.TextBox
        Me.txtSu3 = New System.Windows.Forms.TextBox
        Me.txtSu2 = New System.Windows.Forms.TextBox
        Me.txtCho15 = New System.Windows.Forms.TextBox
        Me.txtCho14 = New System.Windows.Forms.TextBox
        Me.txtCho13 = New System.Windows.Forms.TextBox
        Me.txtCho12 = New System.Windows.Forms.TextBox
        Me.txtCho11 = New System.Windows.Forms.TextBox
        Me.txtCho10 = New System.Windows.Forms.TextBox
        Me.txtCho9 = New System.Windows.Forms.TextBox
        Me.txtCho8 = New System.Windows.Forms.TextBox
        Me.txtCho7 = New System.Windows.Forms.TextBox
        Me.txtCho6 = New System.Windows.Forms.TextBox
        Me.txtCho5 = New System.Windows.Forms.TextBox
        Me.txtCho4 = New System.Windows.Forms.TextBox
        Me.txtCho3 = New System.Windows.Forms.TextBox
        Me.txtCho2 = New System.Windows.Forms.TextBox
        Me.txtTana15 = New System.Windows.Forms.TextBox
        Me.txtTana14 = New System.Windows.Forms.TextBox
        Me.txtTana13 = New System.Windows.Forms.TextBox
        Me.txtTana12 = New System.Windows.Forms.TextBox
        Me.txtTana11 = New System.Windows.Forms.TextBox
        Me.txtTana10 = New System.Windows.Forms.TextBox
        Me.txtTana9 = New System.Windows.Forms.TextBox
        Me.txtTana8 = New System.Windows.Forms.TextBox
        Me.txtTana7 = New System.Windows.Forms.TextBox
        Me.txtTana6 = New System.Windows.Forms.TextBox
        Me.txtTana5 = New System.Windows.Forms.TextBox
        Me.txtTana4 = New System.Windows.Forms.TextBox
        Me.txtTana3 = New System.Windows.Forms.TextBox
        Me.txtTana2 = New System.Windows.Forms.TextBox
        Me.txtSyName15 = New System.Windows.Forms.TextBox
        Me.txtSyName14 = New System.Windows.Forms.TextBox
        Me.txtSyName13 = New System.Windows.Forms.TextBox
        Me.txtSyName12 = New System.Windows.Forms.TextBox
        Me.txtSyName11 = New System.Windows.Forms.TextBox
        Me.txtSyName10 = New System.Windows.Forms.TextBox
        Me.txtSyName9 = New System.Windows.Forms.TextBox
        Me.txtSyName8 = New System.Windows.Forms.TextBox
        Me.txtSyName7 = New System.Windows.Forms.TextBox
        Me.txtSyName6 = New System.Windows.Forms.TextBox
        Me.txtSyName5 = New System.Windows.Forms.TextBox
        Me.txtSyName4 = New System.Windows.Forms.TextBox
        Me.txtSyName3 = New System.Windows.Forms.TextBox
        Me.txtSyName2 = New System.Windows.Forms.TextBox
        Me.txtSyCode15 = New System.Windows.Forms.TextBox
        Me.txtSyCode14 = New System.Windows.Forms.TextBox
        Me.txtSyCode13 = New System.Windows.Forms.TextBox
        Me.txtSyCode12 = New System.Windows.Forms.TextBox
        Me.txtSyCode11 = New System.Windows.Forms.TextBox
        Me.txtSyCode10 = New System.Windows.Forms.TextBox
        Me.txtSyCode9 = New System.Windows.Forms.TextBox
        Me.txtSyCode8 = New System.Windows.Forms.TextBox
        Me.txtSyCode7 = New System.Windows.Forms.TextBox
        Me.txtSyCode6 = New System.Windows.Forms.TextBox
        Me.txtSyCode5 = New System.Windows.Forms.TextBox
        Me.txtSyCode4 = New System.Windows.Forms.TextBox
        Me.txtSyCode3 = New System.Windows.Forms.TextBox
        Me.txtSyCode2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtTanka1 = New System.Windows.Forms.TextBox
        Me.txtSu1 = New System.Windows.Forms.TextBox
        Me.txtCho1 = New System.Windows.Forms.TextBox
        Me.txtTana1 = New System.Windows.Forms.TextBox
        Me.txtSyName1 = New System.Windows.Forms.TextBox
        Me.txtSyCode1 = New System.Windows.Forms.TextBox
        Me.tanaPrinResultPage = New System.Windows.Forms.TabPage
        Me.tanaPrintView = New System.Windows.Forms.ListView
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.btnDel = New System.Windows.Forms.Button
        Me.tanaView = New System.Windows.Forms.ListView
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbEnd = New System.Windows.Forms.ComboBox
        Me.chkAll = New System.Windows.Forms.CheckBox
        Me.cmbStart = New System.Windows.Forms.ComboBox
        Me.chkTanaSet = New System.Windows.Forms.CheckBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tanaPage.SuspendLayout()
        Me.tanaPrtPage.SuspendLayout()
        Me.tanaInPage.SuspendLayout()
        Me.tanaPrinResultPage.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(125, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "月度"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(65, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "年"
        '
        'cmbMonth
        '
        Me.cmbMonth.DropDownHeight = 88
        Me.cmbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonth.FormattingEnabled = True
        Me.cmbMonth.IntegralHeight = False
        Me.cmbMonth.Location = New System.Drawing.Point(84, 18)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(38, 20)
        Me.cmbMonth.TabIndex = 2
        '
        'cmbNen
        '
        Me.cmbNen.DropDownHeight = 88
        Me.cmbNen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNen.FormattingEnabled = True
        Me.cmbNen.IntegralHeight = False
        Me.cmbNen.Location = New System.Drawing.Point(6, 18)
        Me.cmbNen.Name = "cmbNen"
        Me.cmbNen.Size = New System.Drawing.Size(53, 20)
        Me.cmbNen.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.opCode)
        Me.GroupBox2.Controls.Add(Me.opBun)
        Me.GroupBox2.Controls.Add(Me.opTana)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox2.Location = New System.Drawing.Point(172, 27)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(179, 50)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "並べ替え選択"
        '
        'opCode
        '
        Me.opCode.AutoSize = True
        Me.opCode.ForeColor = System.Drawing.Color.Black
        Me.opCode.Location = New System.Drawing.Point(67, 19)
        Me.opCode.Name = "opCode"
        Me.opCode.Size = New System.Drawing.Size(50, 16)
        Me.opCode.TabIndex = 2
        Me.opCode.TabStop = True
        Me.opCode.Text = "コード"
        Me.opCode.UseVisualStyleBackColor = True
        '
        'opBun
        '
        Me.opBun.AutoSize = True
        Me.opBun.ForeColor = System.Drawing.Color.Black
        Me.opBun.Location = New System.Drawing.Point(123, 19)
        Me.opBun.Name = "opBun"
        Me.opBun.Size = New System.Drawing.Size(47, 16)
        Me.opBun.TabIndex = 1
        Me.opBun.TabStop = True
        Me.opBun.Text = "分類"
        Me.opBun.UseVisualStyleBackColor = True
        '
        'opTana
        '
        Me.opTana.AutoSize = True
        Me.opTana.ForeColor = System.Drawing.Color.Black
        Me.opTana.Location = New System.Drawing.Point(14, 19)
        Me.opTana.Name = "opTana"
        Me.opTana.Size = New System.Drawing.Size(47, 16)
        Me.opTana.TabIndex = 0
        Me.opTana.TabStop = True
        Me.opTana.Text = "棚番"
        Me.opTana.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbNen)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbMonth)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(6, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(159, 50)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "棚卸年月"
        '
        'tanaPage
        '
        Me.tanaPage.Controls.Add(Me.tanaPrtPage)
        Me.tanaPage.Controls.Add(Me.tanaInPage)
        Me.tanaPage.Controls.Add(Me.tanaPrinResultPage)
        Me.tanaPage.Controls.Add(Me.TabPage1)
        Me.tanaPage.Location = New System.Drawing.Point(12, 105)
        Me.tanaPage.Name = "tanaPage"
        Me.tanaPage.SelectedIndex = 0
        Me.tanaPage.Size = New System.Drawing.Size(704, 387)
        Me.tanaPage.TabIndex = 27
        '
        'tanaPrtPage
        '
        Me.tanaPrtPage.BackColor = System.Drawing.SystemColors.Control
        Me.tanaPrtPage.Controls.Add(Me.printView)
        Me.tanaPrtPage.Location = New System.Drawing.Point(4, 22)
        Me.tanaPrtPage.Name = "tanaPrtPage"
        Me.tanaPrtPage.Padding = New System.Windows.Forms.Padding(3)
        Me.tanaPrtPage.Size = New System.Drawing.Size(696, 361)
        Me.tanaPrtPage.TabIndex = 0
        Me.tanaPrtPage.Text = "棚卸記入表"
        '
        'printView
        '
        Me.printView.Location = New System.Drawing.Point(6, 6)
        Me.printView.Name = "printView"
        Me.printView.Size = New System.Drawing.Size(618, 346)
        Me.printView.TabIndex = 28
        Me.printView.UseCompatibleStateImageBehavior = False
        '
        'tanaInPage
        '
        Me.tanaInPage.BackColor = System.Drawing.SystemColors.Control
        Me.tanaInPage.Controls.Add(Me.txtTanka15)
        Me.tanaInPage.Controls.Add(Me.txtTanka14)
        Me.tanaInPage.Controls.Add(Me.txtTanka13)
        Me.tanaInPage.Controls.Add(Me.txtTanka12)
        Me.tanaInPage.Controls.Add(Me.txtTanka11)
        Me.tanaInPage.Controls.Add(Me.txtTanka10)
        Me.tanaInPage.Controls.Add(Me.txtTanka9)
        Me.tanaInPage.Controls.Add(Me.txtTanka8)
        Me.tanaInPage.Controls.Add(Me.txtTanka7)
        Me.tanaInPage.Controls.Add(Me.txtTanka6)
        Me.tanaInPage.Controls.Add(Me.txtTanka5)
        Me.tanaInPage.Controls.Add(Me.txtTanka4)
        Me.tanaInPage.Controls.Add(Me.txtTanka3)
        Me.tanaInPage.Controls.Add(Me.txtTanka2)
        Me.tanaInPage.Controls.Add(Me.txtSu15)
        Me.tanaInPage.Controls.Add(Me.txtSu14)
        Me.tanaInPage.Controls.Add(Me.txtSu13)
        Me.tanaInPage.Controls.Add(Me.txtSu12)
        Me.tanaInPage.Controls.Add(Me.txtSu11)
        Me.tanaInPage.Controls.Add(Me.txtSu10)
        Me.tanaInPage.Controls.Add(Me.txtSu9)
        Me.tanaInPage.Controls.Add(Me.txtSu8)
        Me.tanaInPage.Controls.Add(Me.txtSu7)
        Me.tanaInPage.Controls.Add(Me.txtSu6)
        Me.tanaInPage.Controls.Add(Me.txtSu5)
        Me.tanaInPage.Controls.Add(Me.txtSu4)
        Me.tanaInPage.Controls.Add(Me.txtSu3)
        Me.tanaInPage.Controls.Add(Me.txtSu2)
        Me.tanaInPage.Controls.Add(Me.txtCho15)
        Me.tanaInPage.Controls.Add(Me.txtCho14)
        Me.tanaInPage.Controls.Add(Me.txtCho13)
        Me.tanaInPage.Controls.Add(Me.txtCho12)
        Me.tanaInPage.Controls.Add(Me.txtCho11)
        Me.tanaInPage.Controls.Add(Me.txtCho10)
        Me.tanaInPage.Controls.Add(Me.txtCho9)
        Me.tanaInPage.Controls.Add(Me.txtCho8)
        Me.tanaInPage.Controls.Add(Me.txtCho7)
        Me.tanaInPage.Controls.Add(Me.txtCho6)
        Me.tanaInPage.Controls.Add(Me.txtCho5)
        Me.tanaInPage.Controls.Add(Me.txtCho4)
        Me.tanaInPage.Controls.Add(Me.txtCho3)
        Me.tanaInPage.Controls.Add(Me.txtCho2)
        Me.tanaInPage.Controls.Add(Me.txtTana15)
        Me.tanaInPage.Controls.Add(Me.txtTana14)
        Me.tanaInPage.Controls.Add(Me.txtTana13)
        Me.tanaInPage.Controls.Add(Me.txtTana12)
        Me.tanaInPage.Controls.Add(Me.txtTana11)
        Me.tanaInPage.Controls.Add(Me.txtTana10)
        Me.tanaInPage.Controls.Add(Me.txtTana9)
        Me.tanaInPage.Controls.Add(Me.txtTana8)
        Me.tanaInPage.Controls.Add(Me.txtTana7)
        Me.tanaInPage.Controls.Add(Me.txtTana6)
        Me.tanaInPage.Controls.Add(Me.txtTana5)
        Me.tanaInPage.Controls.Add(Me.txtTana4)
        Me.tanaInPage.Controls.Add(Me.txtTana3)
        Me.tanaInPage.Controls.Add(Me.txtTana2)
        Me.tanaInPage.Controls.Add(Me.txtSyName15)
        Me.tanaInPage.Controls.Add(Me.txtSyName14)
        Me.tanaInPage.Controls.Add(Me.txtSyName13)
        Me.tanaInPage.Controls.Add(Me.txtSyName12)
        Me.tanaInPage.Controls.Add(Me.txtSyName11)
        Me.tanaInPage.Controls.Add(Me.txtSyName10)
        Me.tanaInPage.Controls.Add(Me.txtSyName9)
        Me.tanaInPage.Controls.Add(Me.txtSyName8)
        Me.tanaInPage.Controls.Add(Me.txtSyName7)
        Me.tanaInPage.Controls.Add(Me.txtSyName6)
        Me.tanaInPage.Controls.Add(Me.txtSyName5)
        Me.tanaInPage.Controls.Add(Me.txtSyName4)
        Me.tanaInPage.Controls.Add(Me.txtSyName3)
        Me.tanaInPage.Controls.Add(Me.txtSyName2)
        Me.tanaInPage.Controls.Add(Me.txtSyCode15)
        Me.tanaInPage.Controls.Add(Me.txtSyCode14)
        Me.tanaInPage.Controls.Add(Me.txtSyCode13)
        Me.tanaInPage.Controls.Add(Me.txtSyCode12)
        Me.tanaInPage.Controls.Add(Me.txtSyCode11)
        Me.tanaInPage.Controls.Add(Me.txtSyCode10)
        Me.tanaInPage.Controls.Add(Me.txtSyCode9)
        Me.tanaInPage.Controls.Add(Me.txtSyCode8)
        Me.tanaInPage.Controls.Add(Me.txtSyCode7)
        Me.tanaInPage.Controls.Add(Me.txtSyCode6)
        Me.tanaInPage.Controls.Add(Me.txtSyCode5)
        Me.tanaInPage.Controls.Add(Me.txtSyCode4)
        Me.tanaInPage.Controls.Add(Me.txtSyCode3)
        Me.tanaInPage.Controls.Add(Me.txtSyCode2)
        Me.tanaInPage.Controls.Add(Me.Label2)
        Me.tanaInPage.Controls.Add(Me.Label5)
        Me.tanaInPage.Controls.Add(Me.Label6)
        Me.tanaInPage.Controls.Add(Me.Label17)
        Me.tanaInPage.Controls.Add(Me.Label12)
        Me.tanaInPage.Controls.Add(Me.Label7)
        Me.tanaInPage.Controls.Add(Me.txtTanka1)
        Me.tanaInPage.Controls.Add(Me.txtSu1)
        Me.tanaInPage.Controls.Add(Me.txtCho1)
        Me.tanaInPage.Controls.Add(Me.txtTana1)
        Me.tanaInPage.Controls.Add(Me.txtSyName1)
        Me.tanaInPage.Controls.Add(Me.txtSyCode1)
        Me.tanaInPage.Location = New System.Drawing.Point(4, 22)
        Me.tanaInPage.Name = "tanaInPage"
        Me.tanaInPage.Padding = New System.Windows.Forms.Padding(3)
        Me.tanaInPage.Size = New System.Drawing.Size(696, 361)
        Me.tanaInPage.TabIndex = 1
        Me.tanaInPage.Text = "棚卸入力"
        '
        'txtTanka15
        '
        Me.txtTanka15.Location = New System.Drawing.Point(504, 313)
        Me.txtTanka15.Name = "txtTanka15"
        Me.txtTanka15.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka15.TabIndex = 168
        Me.txtTanka15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTanka14
        '
        Me.txtTanka14.Location = New System.Drawing.Point(504, 292)
        Me.txtTanka14.Name = "txtTanka14"
        Me.txtTanka14.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka14.TabIndex = 165
        Me.txtTanka14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTanka13
        '
        Me.txtTanka13.Location = New System.Drawing.Point(504, 271)
        Me.txtTanka13.Name = "txtTanka13"
        Me.txtTanka13.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka13.TabIndex = 163
        Me.txtTanka13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTanka12
        '
        Me.txtTanka12.Location = New System.Drawing.Point(504, 250)
        Me.txtTanka12.Name = "txtTanka12"
        Me.txtTanka12.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka12.TabIndex = 161
        Me.txtTanka12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTanka11
        '
        Me.txtTanka11.Location = New System.Drawing.Point(504, 229)
        Me.txtTanka11.Name = "txtTanka11"
        Me.txtTanka11.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka11.TabIndex = 159
        Me.txtTanka11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTanka10
        '
        Me.txtTanka10.Location = New System.Drawing.Point(504, 208)
        Me.txtTanka10.Name = "txtTanka10"
        Me.txtTanka10.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka10.TabIndex = 157
        Me.txtTanka10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTanka9
        '
        Me.txtTanka9.Location = New System.Drawing.Point(504, 188)
        Me.txtTanka9.Name = "txtTanka9"
        Me.txtTanka9.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka9.TabIndex = 155
        Me.txtTanka9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTanka8
        '
        Me.txtTanka8.Location = New System.Drawing.Point(504, 167)
        Me.txtTanka8.Name = "txtTanka8"
        Me.txtTanka8.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka8.TabIndex = 153
        Me.txtTanka8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTanka7
        '
        Me.txtTanka7.Location = New System.Drawing.Point(504, 146)
        Me.txtTanka7.Name = "txtTanka7"
        Me.txtTanka7.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka7.TabIndex = 151
        Me.txtTanka7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTanka6
        '
        Me.txtTanka6.Location = New System.Drawing.Point(504, 125)
        Me.txtTanka6.Name = "txtTanka6"
        Me.txtTanka6.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka6.TabIndex = 149
        Me.txtTanka6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTanka5
        '
        Me.txtTanka5.Location = New System.Drawing.Point(504, 104)
        Me.txtTanka5.Name = "txtTanka5"
        Me.txtTanka5.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka5.TabIndex = 147
        Me.txtTanka5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTanka4
        '
        Me.txtTanka4.Location = New System.Drawing.Point(504, 83)
        Me.txtTanka4.Name = "txtTanka4"
        Me.txtTanka4.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka4.TabIndex = 145
        Me.txtTanka4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTanka3
        '
        Me.txtTanka3.Location = New System.Drawing.Point(504, 62)
        Me.txtTanka3.Name = "txtTanka3"
        Me.txtTanka3.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka3.TabIndex = 143
        Me.txtTanka3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTanka2
        '
        Me.txtTanka2.Location = New System.Drawing.Point(504, 41)
        Me.txtTanka2.Name = "txtTanka2"
        Me.txtTanka2.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka2.TabIndex = 141
        Me.txtTanka2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSu15
        '
        Me.txtSu15.Location = New System.Drawing.Point(439, 313)
        Me.txtSu15.Name = "txtSu15"
        Me.txtSu15.Size = New System.Drawing.Size(63, 19)
        Me.txtSu15.TabIndex = 166
        Me.txtSu15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSu14
        '
        Me.txtSu14.Location = New System.Drawing.Point(439, 292)
        Me.txtSu14.Name = "txtSu14"
        Me.txtSu14.Size = New System.Drawing.Size(63, 19)
        Me.txtSu14.TabIndex = 164
        Me.txtSu14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSu13
        '
        Me.txtSu13.Location = New System.Drawing.Point(439, 271)
        Me.txtSu13.Name = "txtSu13"
        Me.txtSu13.Size = New System.Drawing.Size(63, 19)
        Me.txtSu13.TabIndex = 162
        Me.txtSu13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSu12
        '
        Me.txtSu12.Location = New System.Drawing.Point(439, 250)
        Me.txtSu12.Name = "txtSu12"
        Me.txtSu12.Size = New System.Drawing.Size(63, 19)
        Me.txtSu12.TabIndex = 160
        Me.txtSu12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSu11
        '
        Me.txtSu11.Location = New System.Drawing.Point(439, 229)
        Me.txtSu11.Name = "txtSu11"
        Me.txtSu11.Size = New System.Drawing.Size(63, 19)
        Me.txtSu11.TabIndex = 158
        Me.txtSu11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSu10
        '
        Me.txtSu10.Location = New System.Drawing.Point(439, 208)
        Me.txtSu10.Name = "txtSu10"
        Me.txtSu10.Size = New System.Drawing.Size(63, 19)
        Me.txtSu10.TabIndex = 156
        Me.txtSu10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSu9
        '
        Me.txtSu9.Location = New System.Drawing.Point(439, 188)
        Me.txtSu9.Name = "txtSu9"
        Me.txtSu9.Size = New System.Drawing.Size(63, 19)
        Me.txtSu9.TabIndex = 154
        Me.txtSu9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSu8
        '
        Me.txtSu8.Location = New System.Drawing.Point(439, 167)
        Me.txtSu8.Name = "txtSu8"
        Me.txtSu8.Size = New System.Drawing.Size(63, 19)
        Me.txtSu8.TabIndex = 152
        Me.txtSu8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSu7
        '
        Me.txtSu7.Location = New System.Drawing.Point(439, 146)
        Me.txtSu7.Name = "txtSu7"
        Me.txtSu7.Size = New System.Drawing.Size(63, 19)
        Me.txtSu7.TabIndex = 150
        Me.txtSu7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSu6
        '
        Me.txtSu6.Location = New System.Drawing.Point(439, 125)
        Me.txtSu6.Name = "txtSu6"
        Me.txtSu6.Size = New System.Drawing.Size(63, 19)
        Me.txtSu6.TabIndex = 148
        Me.txtSu6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSu5
        '
        Me.txtSu5.Location = New System.Drawing.Point(439, 104)
        Me.txtSu5.Name = "txtSu5"
        Me.txtSu5.Size = New System.Drawing.Size(63, 19)
        Me.txtSu5.TabIndex = 146
        Me.txtSu5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSu4
        '
        Me.txtSu4.Location = New System.Drawing.Point(439, 83)
        Me.txtSu4.Name = "txtSu4"
        Me.txtSu4.Size = New System.Drawing.Size(63, 19)
        Me.txtSu4.TabIndex = 144
        Me.txtSu4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSu3
        '
        Me.txtSu3.Location = New System.Drawing.Point(439, 62)
        Me.txtSu3.Name = "txtSu3"
        Me.txtSu3.Size = New System.Drawing.Size(63, 19)
        Me.txtSu3.TabIndex = 142
        Me.txtSu3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSu2
        '
        Me.txtSu2.Location = New System.Drawing.Point(439, 41)
        Me.txtSu2.Name = "txtSu2"
        Me.txtSu2.Size = New System.Drawing.Size(63, 19)
        Me.txtSu2.TabIndex = 140
        Me.txtSu2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCho15
        '
        Me.txtCho15.BackColor = System.Drawing.SystemColors.Control
        Me.txtCho15.Location = New System.Drawing.Point(374, 313)
        Me.txtCho15.Name = "txtCho15"
        Me.txtCho15.Size = New System.Drawing.Size(63, 19)
        Me.txtCho15.TabIndex = 233
        Me.txtCho15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCho14
        '
        Me.txtCho14.BackColor = System.Drawing.SystemColors.Control
        Me.txtCho14.Location = New System.Drawing.Point(374, 292)
        Me.txtCho14.Name = "txtCho14"
        Me.txtCho14.Size = New System.Drawing.Size(63, 19)
        Me.txtCho14.TabIndex = 232
        Me.txtCho14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCho13
        '
        Me.txtCho13.BackColor = System.Drawing.SystemColors.Control
        Me.txtCho13.Location = New System.Drawing.Point(374, 271)
        Me.txtCho13.Name = "txtCho13"
        Me.txtCho13.Size = New System.Drawing.Size(63, 19)
        Me.txtCho13.TabIndex = 231
        Me.txtCho13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCho12
        '
        Me.txtCho12.BackColor = System.Drawing.SystemColors.Control
        Me.txtCho12.Location = New System.Drawing.Point(374, 250)
        Me.txtCho12.Name = "txtCho12"
        Me.txtCho12.Size = New System.Drawing.Size(63, 19)
        Me.txtCho12.TabIndex = 230
        Me.txtCho12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCho11
        '
        Me.txtCho11.BackColor = System.Drawing.SystemColors.Control
        Me.txtCho11.Location = New System.Drawing.Point(374, 229)
        Me.txtCho11.Name = "txtCho11"
        Me.txtCho11.Size = New System.Drawing.Size(63, 19)
        Me.txtCho11.TabIndex = 229
        Me.txtCho11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCho10
        '
        Me.txtCho10.BackColor = System.Drawing.SystemColors.Control
        Me.txtCho10.Location = New System.Drawing.Point(374, 208)
        Me.txtCho10.Name = "txtCho10"
        Me.txtCho10.Size = New System.Drawing.Size(63, 19)
        Me.txtCho10.TabIndex = 228
        Me.txtCho10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCho9
        '
        Me.txtCho9.BackColor = System.Drawing.SystemColors.Control
        Me.txtCho9.Location = New System.Drawing.Point(374, 188)
        Me.txtCho9.Name = "txtCho9"
        Me.txtCho9.Size = New System.Drawing.Size(63, 19)
        Me.txtCho9.TabIndex = 227
        Me.txtCho9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCho8
        '
        Me.txtCho8.BackColor = System.Drawing.SystemColors.Control
        Me.txtCho8.Location = New System.Drawing.Point(374, 167)
        Me.txtCho8.Name = "txtCho8"
        Me.txtCho8.Size = New System.Drawing.Size(63, 19)
        Me.txtCho8.TabIndex = 226
        Me.txtCho8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCho7
        '
        Me.txtCho7.BackColor = System.Drawing.SystemColors.Control
        Me.txtCho7.Location = New System.Drawing.Point(374, 146)
        Me.txtCho7.Name = "txtCho7"
        Me.txtCho7.Size = New System.Drawing.Size(63, 19)
        Me.txtCho7.TabIndex = 225
        Me.txtCho7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCho6
        '
        Me.txtCho6.BackColor = System.Drawing.SystemColors.Control
        Me.txtCho6.Location = New System.Drawing.Point(374, 125)
        Me.txtCho6.Name = "txtCho6"
        Me.txtCho6.Size = New System.Drawing.Size(63, 19)
        Me.txtCho6.TabIndex = 224
        Me.txtCho6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCho5
        '
        Me.txtCho5.BackColor = System.Drawing.SystemColors.Control
        Me.txtCho5.Location = New System.Drawing.Point(374, 104)
        Me.txtCho5.Name = "txtCho5"
        Me.txtCho5.Size = New System.Drawing.Size(63, 19)
        Me.txtCho5.TabIndex = 223
        Me.txtCho5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCho4
        '
        Me.txtCho4.BackColor = System.Drawing.SystemColors.Control
        Me.txtCho4.Location = New System.Drawing.Point(374, 83)
        Me.txtCho4.Name = "txtCho4"
        Me.txtCho4.Size = New System.Drawing.Size(63, 19)
        Me.txtCho4.TabIndex = 222
        Me.txtCho4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCho3
        '
        Me.txtCho3.BackColor = System.Drawing.SystemColors.Control
        Me.txtCho3.Location = New System.Drawing.Point(374, 62)
        Me.txtCho3.Name = "txtCho3"
        Me.txtCho3.Size = New System.Drawing.Size(63, 19)
        Me.txtCho3.TabIndex = 221
        Me.txtCho3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCho2
        '
        Me.txtCho2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCho2.Location = New System.Drawing.Point(374, 41)
        Me.txtCho2.Name = "txtCho2"
        Me.txtCho2.Size = New System.Drawing.Size(63, 19)
        Me.txtCho2.TabIndex = 220
        Me.txtCho2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTana15
        '
        Me.txtTana15.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana15.Location = New System.Drawing.Point(325, 313)
        Me.txtTana15.Name = "txtTana15"
        Me.txtTana15.Size = New System.Drawing.Size(47, 19)
        Me.txtTana15.TabIndex = 219
        Me.txtTana15.TabStop = False
        '
        'txtTana14
        '
        Me.txtTana14.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana14.Location = New System.Drawing.Point(325, 292)
        Me.txtTana14.Name = "txtTana14"
        Me.txtTana14.Size = New System.Drawing.Size(47, 19)
        Me.txtTana14.TabIndex = 218
        Me.txtTana14.TabStop = False
        '
        'txtTana13
        '
        Me.txtTana13.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana13.Location = New System.Drawing.Point(325, 271)
        Me.txtTana13.Name = "txtTana13"
        Me.txtTana13.Size = New System.Drawing.Size(47, 19)
        Me.txtTana13.TabIndex = 217
        Me.txtTana13.TabStop = False
        '
        'txtTana12
        '
        Me.txtTana12.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana12.Location = New System.Drawing.Point(325, 250)
        Me.txtTana12.Name = "txtTana12"
        Me.txtTana12.Size = New System.Drawing.Size(47, 19)
        Me.txtTana12.TabIndex = 216
        Me.txtTana12.TabStop = False
        '
        'txtTana11
        '
        Me.txtTana11.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana11.Location = New System.Drawing.Point(325, 229)
        Me.txtTana11.Name = "txtTana11"
        Me.txtTana11.Size = New System.Drawing.Size(47, 19)
        Me.txtTana11.TabIndex = 215
        Me.txtTana11.TabStop = False
        '
        'txtTana10
        '
        Me.txtTana10.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana10.Location = New System.Drawing.Point(325, 208)
        Me.txtTana10.Name = "txtTana10"
        Me.txtTana10.Size = New System.Drawing.Size(47, 19)
        Me.txtTana10.TabIndex = 214
        Me.txtTana10.TabStop = False
        '
        'txtTana9
        '
        Me.txtTana9.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana9.Location = New System.Drawing.Point(325, 188)
        Me.txtTana9.Name = "txtTana9"
        Me.txtTana9.Size = New System.Drawing.Size(47, 19)
        Me.txtTana9.TabIndex = 213
        Me.txtTana9.TabStop = False
        '
        'txtTana8
        '
        Me.txtTana8.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana8.Location = New System.Drawing.Point(325, 167)
        Me.txtTana8.Name = "txtTana8"
        Me.txtTana8.Size = New System.Drawing.Size(47, 19)
        Me.txtTana8.TabIndex = 212
        Me.txtTana8.TabStop = False
        '
        'txtTana7
        '
        Me.txtTana7.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana7.Location = New System.Drawing.Point(325, 146)
        Me.txtTana7.Name = "txtTana7"
        Me.txtTana7.Size = New System.Drawing.Size(47, 19)
        Me.txtTana7.TabIndex = 211
        Me.txtTana7.TabStop = False
        '
        'txtTana6
        '
        Me.txtTana6.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana6.Location = New System.Drawing.Point(325, 125)
        Me.txtTana6.Name = "txtTana6"
        Me.txtTana6.Size = New System.Drawing.Size(47, 19)
        Me.txtTana6.TabIndex = 210
        Me.txtTana6.TabStop = False
        '
        'txtTana5
        '
        Me.txtTana5.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana5.Location = New System.Drawing.Point(325, 104)
        Me.txtTana5.Name = "txtTana5"
        Me.txtTana5.Size = New System.Drawing.Size(47, 19)
        Me.txtTana5.TabIndex = 209
        Me.txtTana5.TabStop = False
        '
        'txtTana4
        '
        Me.txtTana4.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana4.Location = New System.Drawing.Point(325, 83)
        Me.txtTana4.Name = "txtTana4"
        Me.txtTana4.Size = New System.Drawing.Size(47, 19)
        Me.txtTana4.TabIndex = 208
        Me.txtTana4.TabStop = False
        '
        'txtTana3
        '
        Me.txtTana3.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana3.Location = New System.Drawing.Point(325, 62)
        Me.txtTana3.Name = "txtTana3"
        Me.txtTana3.Size = New System.Drawing.Size(47, 19)
        Me.txtTana3.TabIndex = 207
        Me.txtTana3.TabStop = False
        '
        'txtTana2
        '
        Me.txtTana2.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana2.Location = New System.Drawing.Point(325, 41)
        Me.txtTana2.Name = "txtTana2"
        Me.txtTana2.Size = New System.Drawing.Size(47, 19)
        Me.txtTana2.TabIndex = 206
        Me.txtTana2.TabStop = False
        '
        'txtSyName15
        '
        Me.txtSyName15.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyName15.Location = New System.Drawing.Point(114, 313)
        Me.txtSyName15.Name = "txtSyName15"
        Me.txtSyName15.Size = New System.Drawing.Size(209, 19)
        Me.txtSyName15.TabIndex = 205
        Me.txtSyName15.TabStop = False
        '
        'txtSyName14
        '
        Me.txtSyName14.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyName14.Location = New System.Drawing.Point(114, 292)
        Me.txtSyName14.Name = "txtSyName14"
        Me.txtSyName14.Size = New System.Drawing.Size(209, 19)
        Me.txtSyName14.TabIndex = 204
        Me.txtSyName14.TabStop = False
        '
        'txtSyName13
        '
        Me.txtSyName13.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyName13.Location = New System.Drawing.Point(114, 271)
        Me.txtSyName13.Name = "txtSyName13"
        Me.txtSyName13.Size = New System.Drawing.Size(209, 19)
        Me.txtSyName13.TabIndex = 203
        Me.txtSyName13.TabStop = False
        '
        'txtSyName12
        '
        Me.txtSyName12.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyName12.Location = New System.Drawing.Point(114, 250)
        Me.txtSyName12.Name = "txtSyName12"
        Me.txtSyName12.Size = New System.Drawing.Size(209, 19)
        Me.txtSyName12.TabIndex = 202
        Me.txtSyName12.TabStop = False
        '
        'txtSyName11
        '
        Me.txtSyName11.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyName11.Location = New System.Drawing.Point(114, 229)
        Me.txtSyName11.Name = "txtSyName11"
        Me.txtSyName11.Size = New System.Drawing.Size(209, 19)
        Me.txtSyName11.TabIndex = 201
        Me.txtSyName11.TabStop = False
        '
        'txtSyName10
        '
        Me.txtSyName10.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyName10.Location = New System.Drawing.Point(114, 208)
        Me.txtSyName10.Name = "txtSyName10"
        Me.txtSyName10.Size = New System.Drawing.Size(209, 19)
        Me.txtSyName10.TabIndex = 200
        Me.txtSyName10.TabStop = False
        '
        'txtSyName9
        '
        Me.txtSyName9.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyName9.Location = New System.Drawing.Point(114, 188)
        Me.txtSyName9.Name = "txtSyName9"
        Me.txtSyName9.Size = New System.Drawing.Size(209, 19)
        Me.txtSyName9.TabIndex = 199
        Me.txtSyName9.TabStop = False
        '
        'txtSyName8
        '
        Me.txtSyName8.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyName8.Location = New System.Drawing.Point(114, 167)
        Me.txtSyName8.Name = "txtSyName8"
        Me.txtSyName8.Size = New System.Drawing.Size(209, 19)
        Me.txtSyName8.TabIndex = 198
        Me.txtSyName8.TabStop = False
        '
        'txtSyName7
        '
        Me.txtSyName7.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyName7.Location = New System.Drawing.Point(114, 146)
        Me.txtSyName7.Name = "txtSyName7"
        Me.txtSyName7.Size = New System.Drawing.Size(209, 19)
        Me.txtSyName7.TabIndex = 197
        Me.txtSyName7.TabStop = False
        '
        'txtSyName6
        '
        Me.txtSyName6.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyName6.Location = New System.Drawing.Point(114, 125)
        Me.txtSyName6.Name = "txtSyName6"
        Me.txtSyName6.Size = New System.Drawing.Size(209, 19)
        Me.txtSyName6.TabIndex = 196
        Me.txtSyName6.TabStop = False
        '
        'txtSyName5
        '
        Me.txtSyName5.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyName5.Location = New System.Drawing.Point(114, 104)
        Me.txtSyName5.Name = "txtSyName5"
        Me.txtSyName5.Size = New System.Drawing.Size(209, 19)
        Me.txtSyName5.TabIndex = 195
        Me.txtSyName5.TabStop = False
        '
        'txtSyName4
        '
        Me.txtSyName4.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyName4.Location = New System.Drawing.Point(114, 83)
        Me.txtSyName4.Name = "txtSyName4"
        Me.txtSyName4.Size = New System.Drawing.Size(209, 19)
        Me.txtSyName4.TabIndex = 194
        Me.txtSyName4.TabStop = False
        '
        'txtSyName3
        '
        Me.txtSyName3.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyName3.Location = New System.Drawing.Point(114, 62)
        Me.txtSyName3.Name = "txtSyName3"
        Me.txtSyName3.Size = New System.Drawing.Size(209, 19)
        Me.txtSyName3.TabIndex = 193
        Me.txtSyName3.TabStop = False
        '
        'txtSyName2
        '
        Me.txtSyName2.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyName2.Location = New System.Drawing.Point(114, 41)
        Me.txtSyName2.Name = "txtSyName2"
        Me.txtSyName2.Size = New System.Drawing.Size(209, 19)
        Me.txtSyName2.TabIndex = 192
        Me.txtSyName2.TabStop = False
        '
        'txtSyCode15
        '
        Me.txtSyCode15.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyCode15.Location = New System.Drawing.Point(23, 313)
        Me.txtSyCode15.Name = "txtSyCode15"
        Me.txtSyCode15.Size = New System.Drawing.Size(89, 19)
        Me.txtSyCode15.TabIndex = 191
        Me.txtSyCode15.TabStop = False
        Me.txtSyCode15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSyCode14
        '
        Me.txtSyCode14.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyCode14.Location = New System.Drawing.Point(23, 292)
        Me.txtSyCode14.Name = "txtSyCode14"
        Me.txtSyCode14.Size = New System.Drawing.Size(89, 19)
        Me.txtSyCode14.TabIndex = 190
        Me.txtSyCode14.TabStop = False
        Me.txtSyCode14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSyCode13
        '
        Me.txtSyCode13.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyCode13.Location = New System.Drawing.Point(23, 271)
        Me.txtSyCode13.Name = "txtSyCode13"
        Me.txtSyCode13.Size = New System.Drawing.Size(89, 19)
        Me.txtSyCode13.TabIndex = 189
        Me.txtSyCode13.TabStop = False
        Me.txtSyCode13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSyCode12
        '
        Me.txtSyCode12.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyCode12.Location = New System.Drawing.Point(23, 250)
        Me.txtSyCode12.Name = "txtSyCode12"
        Me.txtSyCode12.Size = New System.Drawing.Size(89, 19)
        Me.txtSyCode12.TabIndex = 188
        Me.txtSyCode12.TabStop = False
        Me.txtSyCode12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSyCode11
        '
        Me.txtSyCode11.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyCode11.Location = New System.Drawing.Point(23, 229)
        Me.txtSyCode11.Name = "txtSyCode11"
        Me.txtSyCode11.Size = New System.Drawing.Size(89, 19)
        Me.txtSyCode11.TabIndex = 187
        Me.txtSyCode11.TabStop = False
        Me.txtSyCode11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSyCode10
        '
        Me.txtSyCode10.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyCode10.Location = New System.Drawing.Point(23, 208)
        Me.txtSyCode10.Name = "txtSyCode10"
        Me.txtSyCode10.Size = New System.Drawing.Size(89, 19)
        Me.txtSyCode10.TabIndex = 186
        Me.txtSyCode10.TabStop = False
        Me.txtSyCode10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSyCode9
        '
        Me.txtSyCode9.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyCode9.Location = New System.Drawing.Point(23, 188)
        Me.txtSyCode9.Name = "txtSyCode9"
        Me.txtSyCode9.Size = New System.Drawing.Size(89, 19)
        Me.txtSyCode9.TabIndex = 185
        Me.txtSyCode9.TabStop = False
        Me.txtSyCode9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSyCode8
        '
        Me.txtSyCode8.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyCode8.Location = New System.Drawing.Point(23, 167)
        Me.txtSyCode8.Name = "txtSyCode8"
        Me.txtSyCode8.Size = New System.Drawing.Size(89, 19)
        Me.txtSyCode8.TabIndex = 184
        Me.txtSyCode8.TabStop = False
        Me.txtSyCode8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSyCode7
        '
        Me.txtSyCode7.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyCode7.Location = New System.Drawing.Point(23, 146)
        Me.txtSyCode7.Name = "txtSyCode7"
        Me.txtSyCode7.Size = New System.Drawing.Size(89, 19)
        Me.txtSyCode7.TabIndex = 183
        Me.txtSyCode7.TabStop = False
        Me.txtSyCode7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSyCode6
        '
        Me.txtSyCode6.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyCode6.Location = New System.Drawing.Point(23, 125)
        Me.txtSyCode6.Name = "txtSyCode6"
        Me.txtSyCode6.Size = New System.Drawing.Size(89, 19)
        Me.txtSyCode6.TabIndex = 182
        Me.txtSyCode6.TabStop = False
        Me.txtSyCode6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSyCode5
        '
        Me.txtSyCode5.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyCode5.Location = New System.Drawing.Point(23, 104)
        Me.txtSyCode5.Name = "txtSyCode5"
        Me.txtSyCode5.Size = New System.Drawing.Size(89, 19)
        Me.txtSyCode5.TabIndex = 181
        Me.txtSyCode5.TabStop = False
        Me.txtSyCode5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSyCode4
        '
        Me.txtSyCode4.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyCode4.Location = New System.Drawing.Point(23, 83)
        Me.txtSyCode4.Name = "txtSyCode4"
        Me.txtSyCode4.Size = New System.Drawing.Size(89, 19)
        Me.txtSyCode4.TabIndex = 180
        Me.txtSyCode4.TabStop = False
        Me.txtSyCode4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSyCode3
        '
        Me.txtSyCode3.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyCode3.Location = New System.Drawing.Point(23, 62)
        Me.txtSyCode3.Name = "txtSyCode3"
        Me.txtSyCode3.Size = New System.Drawing.Size(89, 19)
        Me.txtSyCode3.TabIndex = 179
        Me.txtSyCode3.TabStop = False
        Me.txtSyCode3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSyCode2
        '
        Me.txtSyCode2.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyCode2.Location = New System.Drawing.Point(23, 41)
        Me.txtSyCode2.Name = "txtSyCode2"
        Me.txtSyCode2.Size = New System.Drawing.Size(89, 19)
        Me.txtSyCode2.TabIndex = 178
        Me.txtSyCode2.TabStop = False
        Me.txtSyCode2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(526, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 177
        Me.Label2.Text = "棚卸単価"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(461, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 176
        Me.Label5.Text = "棚卸数"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(384, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 175
        Me.Label6.Text = "帳簿在庫"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(323, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 12)
        Me.Label17.TabIndex = 174
        Me.Label17.Text = "棚番"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(121, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 173
        Me.Label12.Text = "商品名"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(56, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 12)
        Me.Label7.TabIndex = 172
        Me.Label7.Text = "商品コード"
        '
        'txtTanka1
        '
        Me.txtTanka1.Location = New System.Drawing.Point(504, 20)
        Me.txtTanka1.Name = "txtTanka1"
        Me.txtTanka1.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka1.TabIndex = 139
        Me.txtTanka1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSu1
        '
        Me.txtSu1.Location = New System.Drawing.Point(439, 20)
        Me.txtSu1.Name = "txtSu1"
        Me.txtSu1.Size = New System.Drawing.Size(63, 19)
        Me.txtSu1.TabIndex = 138
        Me.txtSu1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCho1
        '
        Me.txtCho1.BackColor = System.Drawing.SystemColors.Control
        Me.txtCho1.Location = New System.Drawing.Point(374, 20)
        Me.txtCho1.Name = "txtCho1"
        Me.txtCho1.Size = New System.Drawing.Size(63, 19)
        Me.txtCho1.TabIndex = 171
        Me.txtCho1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTana1
        '
        Me.txtTana1.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana1.Location = New System.Drawing.Point(325, 20)
        Me.txtTana1.Name = "txtTana1"
        Me.txtTana1.Size = New System.Drawing.Size(47, 19)
        Me.txtTana1.TabIndex = 170
        Me.txtTana1.TabStop = False
        '
        'txtSyName1
        '
        Me.txtSyName1.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyName1.Location = New System.Drawing.Point(114, 20)
        Me.txtSyName1.Name = "txtSyName1"
        Me.txtSyName1.Size = New System.Drawing.Size(209, 19)
        Me.txtSyName1.TabIndex = 169
        Me.txtSyName1.TabStop = False
        '
        'txtSyCode1
        '
        Me.txtSyCode1.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyCode1.Location = New System.Drawing.Point(23, 20)
        Me.txtSyCode1.Name = "txtSyCode1"
        Me.txtSyCode1.Size = New System.Drawing.Size(89, 19)
        Me.txtSyCode1.TabIndex = 167
        Me.txtSyCode1.TabStop = False
        Me.txtSyCode1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tanaPrinResultPage
        '
        Me.tanaPrinResultPage.BackColor = System.Drawing.SystemColors.Control
        Me.tanaPrinResultPage.Controls.Add(Me.tanaPrintView)
        Me.tanaPrinResultPage.Location = New System.Drawing.Point(4, 22)
        Me.tanaPrinResultPage.Name = "tanaPrinResultPage"
        Me.tanaPrinResultPage.Padding = New System.Windows.Forms.Padding(3)
        Me.tanaPrinResultPage.Size = New System.Drawing.Size(696, 361)
        Me.tanaPrinResultPage.TabIndex = 2
        Me.tanaPrinResultPage.Text = "棚卸一覧表"
        '
        'tanaPrintView
        '
        Me.tanaPrintView.Location = New System.Drawing.Point(6, 6)
        Me.tanaPrintView.Name = "tanaPrintView"
        Me.tanaPrintView.Size = New System.Drawing.Size(665, 346)
        Me.tanaPrintView.TabIndex = 28
        Me.tanaPrintView.UseCompatibleStateImageBehavior = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.btnDel)
        Me.TabPage1.Controls.Add(Me.tanaView)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(696, 361)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "棚卸履歴"
        '
        'btnDel
        '
        Me.btnDel.Image = CType(resources.GetObject("btnDel.Image"), System.Drawing.Image)
        Me.btnDel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDel.Location = New System.Drawing.Point(6, 169)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(112, 32)
        Me.btnDel.TabIndex = 18
        Me.btnDel.Text = "削除"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'tanaView
        '
        Me.tanaView.Location = New System.Drawing.Point(6, 6)
        Me.tanaView.Name = "tanaView"
        Me.tanaView.Size = New System.Drawing.Size(265, 157)
        Me.tanaView.TabIndex = 2
        Me.tanaView.UseCompatibleStateImageBehavior = False
        '
        'ToolStrip
        '
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(732, 25)
        Me.ToolStrip.TabIndex = 44
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.cmbEnd)
        Me.GroupBox3.Controls.Add(Me.chkAll)
        Me.GroupBox3.Controls.Add(Me.cmbStart)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox3.Location = New System.Drawing.Point(357, 29)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(252, 70)
        Me.GroupBox3.TabIndex = 45
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "範囲指定"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(25, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "～"
        '
        'cmbEnd
        '
        Me.cmbEnd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEnd.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbEnd.FormattingEnabled = True
        Me.cmbEnd.Location = New System.Drawing.Point(57, 40)
        Me.cmbEnd.Name = "cmbEnd"
        Me.cmbEnd.Size = New System.Drawing.Size(189, 20)
        Me.cmbEnd.TabIndex = 2
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.ForeColor = System.Drawing.Color.Black
        Me.chkAll.Location = New System.Drawing.Point(6, 20)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(45, 16)
        Me.chkAll.TabIndex = 1
        Me.chkAll.Text = "全て"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'cmbStart
        '
        Me.cmbStart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStart.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbStart.FormattingEnabled = True
        Me.cmbStart.Location = New System.Drawing.Point(57, 18)
        Me.cmbStart.Name = "cmbStart"
        Me.cmbStart.Size = New System.Drawing.Size(189, 20)
        Me.cmbStart.TabIndex = 0
        '
        'chkTanaSet
        '
        Me.chkTanaSet.AutoSize = True
        Me.chkTanaSet.Location = New System.Drawing.Point(615, 49)
        Me.chkTanaSet.Name = "chkTanaSet"
        Me.chkTanaSet.Size = New System.Drawing.Size(117, 16)
        Me.chkTanaSet.TabIndex = 46
        Me.chkTanaSet.Text = "帳簿在庫を棚卸数"
        Me.chkTanaSet.UseVisualStyleBackColor = True
        '
        'frmTana
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(732, 504)
        Me.Controls.Add(Me.chkTanaSet)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.tanaPage)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTana"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tanaPage.ResumeLayout(False)
        Me.tanaPrtPage.ResumeLayout(False)
        Me.tanaInPage.ResumeLayout(False)
        Me.tanaInPage.PerformLayout()
        Me.tanaPrinResultPage.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
