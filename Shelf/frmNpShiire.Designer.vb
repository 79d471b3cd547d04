Partial Class frmNpShiire
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.cmbToNen = New System.Windows.Forms.ComboBox
        Me.cmbToMonth = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbtoDay = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbDay = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbNen = New System.Windows.Forms.ComboBox
        Me.NpPage = New System.Windows.Forms.TabControl
        Me.GkPage = New System.Windows.Forms.TabPage
        Me.shiGp = New System.Windows.Forms.GroupBox
        Me.txtMps1 = New System.Windows.Forms.TextBox
        Me.txtNps1 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtMps2 = New System.Windows.Forms.TextBox
        Me.txtNps9 = New System.Windows.Forms.TextBox
        Me.txtMps9 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtNps2 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtMps8 = New System.Windows.Forms.TextBox
        Me.txtNps8 = New System.Windows.Forms.TextBox
        Me.txtMps3 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtNps3 = New System.Windows.Forms.TextBox
        Me.txtMps7 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtNps7 = New System.Windows.Forms.TextBox
        Me.txtMps4 = New System.Windows.Forms.TextBox
        Me.txtNps4 = New System.Windows.Forms.TextBox
        Me.txtMps5 = New System.Windows.Forms.TextBox
        Me.txtNps5 = New System.Windows.Forms.TextBox
        Me.txtMps6 = New System.Windows.Forms.TextBox
        Me.txtNps6 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.harGp = New System.Windows.Forms.GroupBox
        Me.txtMph1 = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtNph1 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtMph2 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtNph2 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtMph3 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtNph3 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtMph4 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtNph4 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtMph5 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtNph5 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtMph6 = New System.Windows.Forms.TextBox
        Me.txtNph6 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtMph7 = New System.Windows.Forms.TextBox
        Me.txtNph7 = New System.Windows.Forms.TextBox
        Me.txtNph10 = New System.Windows.Forms.TextBox
        Me.txtMph10 = New System.Windows.Forms.TextBox
        Me.txtMph8 = New System.Windows.Forms.TextBox
        Me.txtMph9 = New System.Windows.Forms.TextBox
        Me.txtNph9 = New System.Windows.Forms.TextBox
        Me.txtNph8 = New System.Windows.Forms.TextBox
        Me.shiPage = New System.Windows.Forms.TabPage
        Me.shiView = New System.Windows.Forms.ListView
        Me.harPage = New System.Windows.Forms.TabPage
        Me.harView = New System.Windows.Forms.ListView
        Me.syuPage = New System.Windows.Forms.TabPage
        Me.syuView = New System.Windows.Forms.ListView
        Me.NpShiPage = New System.Windows.Forms.TabPage
        Me.NpShiView = New System.Windows.Forms.ListView
        Me.NpSyShiPage = New System.Windows.Forms.TabPage
        Me.NpSyShiView = New System.Windows.Forms.ListView
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.GroupBox1.SuspendLayout()
        Me.NpPage.SuspendLayout()
        Me.GkPage.SuspendLayout()
        Me.shiGp.SuspendLayout()
        Me.harGp.SuspendLayout()
        Me.shiPage.SuspendLayout()
        Me.harPage.SuspendLayout()
        Me.syuPage.SuspendLayout()
        Me.NpShiPage.SuspendLayout()
        Me.NpSyShiPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.cmbToNen)
        Me.GroupBox1.Controls.Add(Me.cmbToMonth)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbtoDay)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cmbDay)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cmbMonth)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbNen)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(489, 47)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "伝票日付"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(378, 20)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(17, 12)
        Me.Label29.TabIndex = 43
        Me.Label29.Text = "月"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(311, 21)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(17, 12)
        Me.Label28.TabIndex = 43
        Me.Label28.Text = "年"
        '
        'cmbToNen
        '
        Me.cmbToNen.DropDownHeight = 88
        Me.cmbToNen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbToNen.FormattingEnabled = True
        Me.cmbToNen.IntegralHeight = False
        Me.cmbToNen.Location = New System.Drawing.Point(252, 17)
        Me.cmbToNen.Name = "cmbToNen"
        Me.cmbToNen.Size = New System.Drawing.Size(53, 20)
        Me.cmbToNen.TabIndex = 43
        '
        'cmbToMonth
        '
        Me.cmbToMonth.DropDownHeight = 88
        Me.cmbToMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbToMonth.FormattingEnabled = True
        Me.cmbToMonth.IntegralHeight = False
        Me.cmbToMonth.Location = New System.Drawing.Point(334, 17)
        Me.cmbToMonth.Name = "cmbToMonth"
        Me.cmbToMonth.Size = New System.Drawing.Size(38, 20)
        Me.cmbToMonth.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(447, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "日迄"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(229, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "～"
        '
        'cmbtoDay
        '
        Me.cmbtoDay.DropDownHeight = 88
        Me.cmbtoDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtoDay.FormattingEnabled = True
        Me.cmbtoDay.IntegralHeight = False
        Me.cmbtoDay.Location = New System.Drawing.Point(397, 17)
        Me.cmbtoDay.Name = "cmbtoDay"
        Me.cmbtoDay.Size = New System.Drawing.Size(38, 20)
        Me.cmbtoDay.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(206, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "日"
        '
        'cmbDay
        '
        Me.cmbDay.DropDownHeight = 88
        Me.cmbDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDay.FormattingEnabled = True
        Me.cmbDay.IntegralHeight = False
        Me.cmbDay.Location = New System.Drawing.Point(162, 17)
        Me.cmbDay.Name = "cmbDay"
        Me.cmbDay.Size = New System.Drawing.Size(38, 20)
        Me.cmbDay.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(139, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "月"
        '
        'cmbMonth
        '
        Me.cmbMonth.DropDownHeight = 88
        Me.cmbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonth.FormattingEnabled = True
        Me.cmbMonth.IntegralHeight = False
        Me.cmbMonth.Location = New System.Drawing.Point(94, 18)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(38, 20)
        Me.cmbMonth.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(71, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "年"
        '
        'cmbNen
        '
        Me.cmbNen.DropDownHeight = 88
        Me.cmbNen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNen.FormattingEnabled = True
        Me.cmbNen.IntegralHeight = False
        Me.cmbNen.Location = New System.Drawing.Point(12, 17)
        Me.cmbNen.Name = "cmbNen"
        Me.cmbNen.Size = New System.Drawing.Size(53, 20)
        Me.cmbNen.TabIndex = 0
        '
        'NpPage
        '
        Me.NpPage.Controls.Add(Me.GkPage)
        Me.NpPage.Controls.Add(Me.shiPage)
        Me.NpPage.Controls.Add(Me.harPage)
        Me.NpPage.Controls.Add(Me.syuPage)
        Me.NpPage.Controls.Add(Me.NpShiPage)
        Me.NpPage.Controls.Add(Me.NpSyShiPage)
        Me.NpPage.Location = New System.Drawing.Point(4, 85)
        Me.NpPage.Name = "NpPage"
        Me.NpPage.SelectedIndex = 0
        Me.NpPage.Size = New System.Drawing.Size(756, 388)
        Me.NpPage.TabIndex = 6
        '
        'GkPage
        '
        Me.GkPage.BackColor = System.Drawing.SystemColors.Control
        Me.GkPage.Controls.Add(Me.shiGp)
        Me.GkPage.Controls.Add(Me.harGp)
        Me.GkPage.Location = New System.Drawing.Point(4, 22)
        Me.GkPage.Name = "GkPage"
        Me.GkPage.Padding = New System.Windows.Forms.Padding(3)
        Me.GkPage.Size = New System.Drawing.Size(748, 362)
        Me.GkPage.TabIndex = 0
        Me.GkPage.Text = "伝票合計"
        '
        'shiGp
        '
        Me.shiGp.Controls.Add(Me.txtMps1)
        Me.shiGp.Controls.Add(Me.txtNps1)
        Me.shiGp.Controls.Add(Me.Label14)
        Me.shiGp.Controls.Add(Me.txtMps2)
        Me.shiGp.Controls.Add(Me.txtNps9)
        Me.shiGp.Controls.Add(Me.txtMps9)
        Me.shiGp.Controls.Add(Me.Label13)
        Me.shiGp.Controls.Add(Me.txtNps2)
        Me.shiGp.Controls.Add(Me.Label12)
        Me.shiGp.Controls.Add(Me.txtMps8)
        Me.shiGp.Controls.Add(Me.txtNps8)
        Me.shiGp.Controls.Add(Me.txtMps3)
        Me.shiGp.Controls.Add(Me.Label11)
        Me.shiGp.Controls.Add(Me.txtNps3)
        Me.shiGp.Controls.Add(Me.txtMps7)
        Me.shiGp.Controls.Add(Me.Label10)
        Me.shiGp.Controls.Add(Me.txtNps7)
        Me.shiGp.Controls.Add(Me.txtMps4)
        Me.shiGp.Controls.Add(Me.txtNps4)
        Me.shiGp.Controls.Add(Me.txtMps5)
        Me.shiGp.Controls.Add(Me.txtNps5)
        Me.shiGp.Controls.Add(Me.txtMps6)
        Me.shiGp.Controls.Add(Me.txtNps6)
        Me.shiGp.Controls.Add(Me.Label8)
        Me.shiGp.Controls.Add(Me.Label6)
        Me.shiGp.Controls.Add(Me.Label7)
        Me.shiGp.Location = New System.Drawing.Point(19, 12)
        Me.shiGp.Name = "shiGp"
        Me.shiGp.Size = New System.Drawing.Size(290, 319)
        Me.shiGp.TabIndex = 61
        Me.shiGp.TabStop = False
        Me.shiGp.Text = "仕入伝票"
        '
        'txtMps1
        '
        Me.txtMps1.Location = New System.Drawing.Point(166, 37)
        Me.txtMps1.Name = "txtMps1"
        Me.txtMps1.Size = New System.Drawing.Size(85, 19)
        Me.txtMps1.TabIndex = 3
        Me.txtMps1.TabStop = False
        Me.txtMps1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNps1
        '
        Me.txtNps1.Location = New System.Drawing.Point(68, 37)
        Me.txtNps1.Name = "txtNps1"
        Me.txtNps1.Size = New System.Drawing.Size(85, 19)
        Me.txtNps1.TabIndex = 0
        Me.txtNps1.TabStop = False
        Me.txtNps1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 221)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "伝票枚数"
        '
        'txtMps2
        '
        Me.txtMps2.Location = New System.Drawing.Point(166, 56)
        Me.txtMps2.Name = "txtMps2"
        Me.txtMps2.Size = New System.Drawing.Size(85, 19)
        Me.txtMps2.TabIndex = 11
        Me.txtMps2.TabStop = False
        Me.txtMps2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNps9
        '
        Me.txtNps9.Location = New System.Drawing.Point(68, 214)
        Me.txtNps9.Name = "txtNps9"
        Me.txtNps9.Size = New System.Drawing.Size(85, 19)
        Me.txtNps9.TabIndex = 18
        Me.txtNps9.TabStop = False
        Me.txtNps9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMps9
        '
        Me.txtMps9.Location = New System.Drawing.Point(166, 214)
        Me.txtMps9.Name = "txtMps9"
        Me.txtMps9.Size = New System.Drawing.Size(85, 19)
        Me.txtMps9.TabIndex = 21
        Me.txtMps9.TabStop = False
        Me.txtMps9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(21, 200)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 12)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "【合計】"
        '
        'txtNps2
        '
        Me.txtNps2.Location = New System.Drawing.Point(68, 57)
        Me.txtNps2.Name = "txtNps2"
        Me.txtNps2.Size = New System.Drawing.Size(85, 19)
        Me.txtNps2.TabIndex = 6
        Me.txtNps2.TabStop = False
        Me.txtNps2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(21, 179)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "消費税"
        '
        'txtMps8
        '
        Me.txtMps8.Location = New System.Drawing.Point(166, 193)
        Me.txtMps8.Name = "txtMps8"
        Me.txtMps8.Size = New System.Drawing.Size(85, 19)
        Me.txtMps8.TabIndex = 20
        Me.txtMps8.TabStop = False
        Me.txtMps8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNps8
        '
        Me.txtNps8.Location = New System.Drawing.Point(68, 193)
        Me.txtNps8.Name = "txtNps8"
        Me.txtNps8.Size = New System.Drawing.Size(85, 19)
        Me.txtNps8.TabIndex = 17
        Me.txtNps8.TabStop = False
        Me.txtNps8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMps3
        '
        Me.txtMps3.Location = New System.Drawing.Point(166, 76)
        Me.txtMps3.Name = "txtMps3"
        Me.txtMps3.Size = New System.Drawing.Size(85, 19)
        Me.txtMps3.TabIndex = 12
        Me.txtMps3.TabStop = False
        Me.txtMps3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(33, 85)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "値引"
        '
        'txtNps3
        '
        Me.txtNps3.Location = New System.Drawing.Point(68, 76)
        Me.txtNps3.Name = "txtNps3"
        Me.txtNps3.Size = New System.Drawing.Size(85, 19)
        Me.txtNps3.TabIndex = 7
        Me.txtNps3.TabStop = False
        Me.txtNps3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMps7
        '
        Me.txtMps7.Location = New System.Drawing.Point(166, 172)
        Me.txtMps7.Name = "txtMps7"
        Me.txtMps7.Size = New System.Drawing.Size(85, 19)
        Me.txtMps7.TabIndex = 19
        Me.txtMps7.TabStop = False
        Me.txtMps7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(33, 63)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "返品"
        '
        'txtNps7
        '
        Me.txtNps7.Location = New System.Drawing.Point(68, 172)
        Me.txtNps7.Name = "txtNps7"
        Me.txtNps7.Size = New System.Drawing.Size(85, 19)
        Me.txtNps7.TabIndex = 16
        Me.txtNps7.TabStop = False
        Me.txtNps7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMps4
        '
        Me.txtMps4.Location = New System.Drawing.Point(166, 95)
        Me.txtMps4.Name = "txtMps4"
        Me.txtMps4.Size = New System.Drawing.Size(85, 19)
        Me.txtMps4.TabIndex = 13
        Me.txtMps4.TabStop = False
        Me.txtMps4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNps4
        '
        Me.txtNps4.Location = New System.Drawing.Point(68, 95)
        Me.txtNps4.Name = "txtNps4"
        Me.txtNps4.Size = New System.Drawing.Size(85, 19)
        Me.txtNps4.TabIndex = 8
        Me.txtNps4.TabStop = False
        Me.txtNps4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMps5
        '
        Me.txtMps5.Location = New System.Drawing.Point(166, 114)
        Me.txtMps5.Name = "txtMps5"
        Me.txtMps5.Size = New System.Drawing.Size(85, 19)
        Me.txtMps5.TabIndex = 14
        Me.txtMps5.TabStop = False
        Me.txtMps5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNps5
        '
        Me.txtNps5.Location = New System.Drawing.Point(68, 114)
        Me.txtNps5.Name = "txtNps5"
        Me.txtNps5.Size = New System.Drawing.Size(85, 19)
        Me.txtNps5.TabIndex = 9
        Me.txtNps5.TabStop = False
        Me.txtNps5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMps6
        '
        Me.txtMps6.Location = New System.Drawing.Point(166, 133)
        Me.txtMps6.Name = "txtMps6"
        Me.txtMps6.Size = New System.Drawing.Size(85, 19)
        Me.txtMps6.TabIndex = 15
        Me.txtMps6.TabStop = False
        Me.txtMps6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNps6
        '
        Me.txtNps6.Location = New System.Drawing.Point(68, 133)
        Me.txtNps6.Name = "txtNps6"
        Me.txtNps6.Size = New System.Drawing.Size(85, 19)
        Me.txtNps6.TabIndex = 10
        Me.txtNps6.TabStop = False
        Me.txtNps6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(222, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "月報"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(124, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "日報"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(33, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "仕入"
        '
        'harGp
        '
        Me.harGp.Controls.Add(Me.txtMph1)
        Me.harGp.Controls.Add(Me.Label27)
        Me.harGp.Controls.Add(Me.txtNph1)
        Me.harGp.Controls.Add(Me.Label26)
        Me.harGp.Controls.Add(Me.txtMph2)
        Me.harGp.Controls.Add(Me.Label25)
        Me.harGp.Controls.Add(Me.txtNph2)
        Me.harGp.Controls.Add(Me.Label24)
        Me.harGp.Controls.Add(Me.txtMph3)
        Me.harGp.Controls.Add(Me.Label23)
        Me.harGp.Controls.Add(Me.txtNph3)
        Me.harGp.Controls.Add(Me.Label22)
        Me.harGp.Controls.Add(Me.txtMph4)
        Me.harGp.Controls.Add(Me.Label21)
        Me.harGp.Controls.Add(Me.txtNph4)
        Me.harGp.Controls.Add(Me.Label20)
        Me.harGp.Controls.Add(Me.txtMph5)
        Me.harGp.Controls.Add(Me.Label19)
        Me.harGp.Controls.Add(Me.txtNph5)
        Me.harGp.Controls.Add(Me.Label18)
        Me.harGp.Controls.Add(Me.txtMph6)
        Me.harGp.Controls.Add(Me.txtNph6)
        Me.harGp.Controls.Add(Me.Label15)
        Me.harGp.Controls.Add(Me.Label16)
        Me.harGp.Controls.Add(Me.txtMph7)
        Me.harGp.Controls.Add(Me.txtNph7)
        Me.harGp.Controls.Add(Me.txtNph10)
        Me.harGp.Controls.Add(Me.txtMph10)
        Me.harGp.Controls.Add(Me.txtMph8)
        Me.harGp.Controls.Add(Me.txtMph9)
        Me.harGp.Controls.Add(Me.txtNph9)
        Me.harGp.Controls.Add(Me.txtNph8)
        Me.harGp.Location = New System.Drawing.Point(338, 12)
        Me.harGp.Name = "harGp"
        Me.harGp.Size = New System.Drawing.Size(290, 319)
        Me.harGp.TabIndex = 60
        Me.harGp.TabStop = False
        Me.harGp.Text = "支払伝票"
        '
        'txtMph1
        '
        Me.txtMph1.Location = New System.Drawing.Point(183, 37)
        Me.txtMph1.Name = "txtMph1"
        Me.txtMph1.Size = New System.Drawing.Size(85, 19)
        Me.txtMph1.TabIndex = 28
        Me.txtMph1.TabStop = False
        Me.txtMph1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(13, 221)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 12)
        Me.Label27.TabIndex = 59
        Me.Label27.Text = "伝票枚数"
        '
        'txtNph1
        '
        Me.txtNph1.Location = New System.Drawing.Point(81, 37)
        Me.txtNph1.Name = "txtNph1"
        Me.txtNph1.Size = New System.Drawing.Size(85, 19)
        Me.txtNph1.TabIndex = 27
        Me.txtNph1.TabStop = False
        Me.txtNph1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(25, 200)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(41, 12)
        Me.Label26.TabIndex = 58
        Me.Label26.Text = "【合計】"
        '
        'txtMph2
        '
        Me.txtMph2.Location = New System.Drawing.Point(183, 56)
        Me.txtMph2.Name = "txtMph2"
        Me.txtMph2.Size = New System.Drawing.Size(85, 19)
        Me.txtMph2.TabIndex = 38
        Me.txtMph2.TabStop = False
        Me.txtMph2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(37, 179)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(29, 12)
        Me.Label25.TabIndex = 57
        Me.Label25.Text = "調整"
        '
        'txtNph2
        '
        Me.txtNph2.Location = New System.Drawing.Point(81, 57)
        Me.txtNph2.Name = "txtNph2"
        Me.txtNph2.Size = New System.Drawing.Size(85, 19)
        Me.txtNph2.TabIndex = 29
        Me.txtNph2.TabStop = False
        Me.txtNph2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(37, 160)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(29, 12)
        Me.Label24.TabIndex = 56
        Me.Label24.Text = "値引"
        '
        'txtMph3
        '
        Me.txtMph3.Location = New System.Drawing.Point(183, 76)
        Me.txtMph3.Name = "txtMph3"
        Me.txtMph3.Size = New System.Drawing.Size(85, 19)
        Me.txtMph3.TabIndex = 39
        Me.txtMph3.TabStop = False
        Me.txtMph3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(37, 140)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(29, 12)
        Me.Label23.TabIndex = 55
        Me.Label23.Text = "相殺"
        '
        'txtNph3
        '
        Me.txtNph3.Location = New System.Drawing.Point(81, 76)
        Me.txtNph3.Name = "txtNph3"
        Me.txtNph3.Size = New System.Drawing.Size(85, 19)
        Me.txtNph3.TabIndex = 30
        Me.txtNph3.TabStop = False
        Me.txtNph3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(37, 121)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 12)
        Me.Label22.TabIndex = 54
        Me.Label22.Text = "手形"
        '
        'txtMph4
        '
        Me.txtMph4.Location = New System.Drawing.Point(183, 95)
        Me.txtMph4.Name = "txtMph4"
        Me.txtMph4.Size = New System.Drawing.Size(85, 19)
        Me.txtMph4.TabIndex = 40
        Me.txtMph4.TabStop = False
        Me.txtMph4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(25, 102)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(41, 12)
        Me.Label21.TabIndex = 53
        Me.Label21.Text = "手数料"
        '
        'txtNph4
        '
        Me.txtNph4.Location = New System.Drawing.Point(81, 95)
        Me.txtNph4.Name = "txtNph4"
        Me.txtNph4.Size = New System.Drawing.Size(85, 19)
        Me.txtNph4.TabIndex = 31
        Me.txtNph4.TabStop = False
        Me.txtNph4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(37, 85)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 12)
        Me.Label20.TabIndex = 52
        Me.Label20.Text = "振込"
        '
        'txtMph5
        '
        Me.txtMph5.Location = New System.Drawing.Point(183, 114)
        Me.txtMph5.Name = "txtMph5"
        Me.txtMph5.Size = New System.Drawing.Size(85, 19)
        Me.txtMph5.TabIndex = 41
        Me.txtMph5.TabStop = False
        Me.txtMph5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(25, 63)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 12)
        Me.Label19.TabIndex = 51
        Me.Label19.Text = "小切手"
        '
        'txtNph5
        '
        Me.txtNph5.Location = New System.Drawing.Point(81, 114)
        Me.txtNph5.Name = "txtNph5"
        Me.txtNph5.Size = New System.Drawing.Size(85, 19)
        Me.txtNph5.TabIndex = 32
        Me.txtNph5.TabStop = False
        Me.txtNph5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(37, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 12)
        Me.Label18.TabIndex = 50
        Me.Label18.Text = "現金"
        '
        'txtMph6
        '
        Me.txtMph6.Location = New System.Drawing.Point(183, 133)
        Me.txtMph6.Name = "txtMph6"
        Me.txtMph6.Size = New System.Drawing.Size(85, 19)
        Me.txtMph6.TabIndex = 42
        Me.txtMph6.TabStop = False
        Me.txtMph6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNph6
        '
        Me.txtNph6.Location = New System.Drawing.Point(81, 133)
        Me.txtNph6.Name = "txtNph6"
        Me.txtNph6.Size = New System.Drawing.Size(85, 19)
        Me.txtNph6.TabIndex = 33
        Me.txtNph6.TabStop = False
        Me.txtNph6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(137, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 12)
        Me.Label15.TabIndex = 47
        Me.Label15.Text = "日報"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(230, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 12)
        Me.Label16.TabIndex = 48
        Me.Label16.Text = "月報"
        '
        'txtMph7
        '
        Me.txtMph7.Location = New System.Drawing.Point(183, 153)
        Me.txtMph7.Name = "txtMph7"
        Me.txtMph7.Size = New System.Drawing.Size(85, 19)
        Me.txtMph7.TabIndex = 43
        Me.txtMph7.TabStop = False
        Me.txtMph7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNph7
        '
        Me.txtNph7.Location = New System.Drawing.Point(81, 153)
        Me.txtNph7.Name = "txtNph7"
        Me.txtNph7.Size = New System.Drawing.Size(85, 19)
        Me.txtNph7.TabIndex = 34
        Me.txtNph7.TabStop = False
        Me.txtNph7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNph10
        '
        Me.txtNph10.Location = New System.Drawing.Point(81, 214)
        Me.txtNph10.Name = "txtNph10"
        Me.txtNph10.Size = New System.Drawing.Size(85, 19)
        Me.txtNph10.TabIndex = 37
        Me.txtNph10.TabStop = False
        Me.txtNph10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMph10
        '
        Me.txtMph10.Location = New System.Drawing.Point(183, 214)
        Me.txtMph10.Name = "txtMph10"
        Me.txtMph10.Size = New System.Drawing.Size(85, 19)
        Me.txtMph10.TabIndex = 46
        Me.txtMph10.TabStop = False
        Me.txtMph10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMph8
        '
        Me.txtMph8.Location = New System.Drawing.Point(183, 172)
        Me.txtMph8.Name = "txtMph8"
        Me.txtMph8.Size = New System.Drawing.Size(85, 19)
        Me.txtMph8.TabIndex = 44
        Me.txtMph8.TabStop = False
        Me.txtMph8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMph9
        '
        Me.txtMph9.Location = New System.Drawing.Point(183, 193)
        Me.txtMph9.Name = "txtMph9"
        Me.txtMph9.Size = New System.Drawing.Size(85, 19)
        Me.txtMph9.TabIndex = 45
        Me.txtMph9.TabStop = False
        Me.txtMph9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNph9
        '
        Me.txtNph9.Location = New System.Drawing.Point(81, 193)
        Me.txtNph9.Name = "txtNph9"
        Me.txtNph9.Size = New System.Drawing.Size(85, 19)
        Me.txtNph9.TabIndex = 36
        Me.txtNph9.TabStop = False
        Me.txtNph9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNph8
        '
        Me.txtNph8.Location = New System.Drawing.Point(81, 172)
        Me.txtNph8.Name = "txtNph8"
        Me.txtNph8.Size = New System.Drawing.Size(85, 19)
        Me.txtNph8.TabIndex = 35
        Me.txtNph8.TabStop = False
        Me.txtNph8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiPage
        '
        Me.shiPage.BackColor = System.Drawing.SystemColors.Control
        Me.shiPage.Controls.Add(Me.shiView)
        Me.shiPage.Location = New System.Drawing.Point(4, 22)
        Me.shiPage.Name = "shiPage"
        Me.shiPage.Padding = New System.Windows.Forms.Padding(3)
        Me.shiPage.Size = New System.Drawing.Size(748, 362)
        Me.shiPage.TabIndex = 1
        Me.shiPage.Text = "仕入モニタ"
        '
        'shiView
        '
        Me.shiView.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.shiView.Location = New System.Drawing.Point(3, 7)
        Me.shiView.Name = "shiView"
        Me.shiView.Size = New System.Drawing.Size(173, 348)
        Me.shiView.TabIndex = 0
        Me.shiView.UseCompatibleStateImageBehavior = False
        '
        'harPage
        '
        Me.harPage.BackColor = System.Drawing.SystemColors.Control
        Me.harPage.Controls.Add(Me.harView)
        Me.harPage.Location = New System.Drawing.Point(4, 22)
        Me.harPage.Name = "harPage"
        Me.harPage.Padding = New System.Windows.Forms.Padding(3)
        Me.harPage.Size = New System.Drawing.Size(748, 362)
        Me.harPage.TabIndex = 2
        Me.harPage.Text = "支払モニタ"
        '
        'harView
        '
        Me.harView.Location = New System.Drawing.Point(3, 6)
        Me.harView.Name = "harView"
        Me.harView.Size = New System.Drawing.Size(173, 348)
        Me.harView.TabIndex = 1
        Me.harView.UseCompatibleStateImageBehavior = False
        '
        'syuPage
        '
        Me.syuPage.BackColor = System.Drawing.SystemColors.Control
        Me.syuPage.Controls.Add(Me.syuView)
        Me.syuPage.Location = New System.Drawing.Point(4, 22)
        Me.syuPage.Name = "syuPage"
        Me.syuPage.Padding = New System.Windows.Forms.Padding(3)
        Me.syuPage.Size = New System.Drawing.Size(748, 362)
        Me.syuPage.TabIndex = 3
        Me.syuPage.Text = "出庫モニタ"
        '
        'syuView
        '
        Me.syuView.Location = New System.Drawing.Point(3, 6)
        Me.syuView.Name = "syuView"
        Me.syuView.Size = New System.Drawing.Size(415, 348)
        Me.syuView.TabIndex = 3
        Me.syuView.UseCompatibleStateImageBehavior = False
        '
        'NpShiPage
        '
        Me.NpShiPage.BackColor = System.Drawing.SystemColors.Control
        Me.NpShiPage.Controls.Add(Me.NpShiView)
        Me.NpShiPage.Location = New System.Drawing.Point(4, 22)
        Me.NpShiPage.Name = "NpShiPage"
        Me.NpShiPage.Padding = New System.Windows.Forms.Padding(3)
        Me.NpShiPage.Size = New System.Drawing.Size(748, 362)
        Me.NpShiPage.TabIndex = 4
        Me.NpShiPage.Text = "仕入日報"
        '
        'NpShiView
        '
        Me.NpShiView.Location = New System.Drawing.Point(3, 6)
        Me.NpShiView.Name = "NpShiView"
        Me.NpShiView.Size = New System.Drawing.Size(173, 348)
        Me.NpShiView.TabIndex = 2
        Me.NpShiView.UseCompatibleStateImageBehavior = False
        '
        'NpSyShiPage
        '
        Me.NpSyShiPage.BackColor = System.Drawing.SystemColors.Control
        Me.NpSyShiPage.Controls.Add(Me.NpSyShiView)
        Me.NpSyShiPage.Location = New System.Drawing.Point(4, 22)
        Me.NpSyShiPage.Name = "NpSyShiPage"
        Me.NpSyShiPage.Padding = New System.Windows.Forms.Padding(3)
        Me.NpSyShiPage.Size = New System.Drawing.Size(748, 362)
        Me.NpSyShiPage.TabIndex = 5
        Me.NpSyShiPage.Text = "商品仕入日報"
        '
        'NpSyShiView
        '
        Me.NpSyShiView.Location = New System.Drawing.Point(3, 6)
        Me.NpSyShiView.Name = "NpSyShiView"
        Me.NpSyShiView.Size = New System.Drawing.Size(173, 348)
        Me.NpSyShiView.TabIndex = 3
        Me.NpSyShiView.UseCompatibleStateImageBehavior = False
        '
        'ToolStrip
        '
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(772, 25)
        Me.ToolStrip.TabIndex = 42
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'frmNpShiire
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(772, 477)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.NpPage)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.Name = "frmNpShiire"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "仕入日報"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.NpPage.ResumeLayout(False)
        Me.GkPage.ResumeLayout(False)
        Me.shiGp.ResumeLayout(False)
        Me.shiGp.PerformLayout()
        Me.harGp.ResumeLayout(False)
        Me.harGp.PerformLayout()
        Me.shiPage.ResumeLayout(False)
        Me.harPage.ResumeLayout(False)
        Me.syuPage.ResumeLayout(False)
        Me.NpShiPage.ResumeLayout(False)
        Me.NpSyShiPage.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
