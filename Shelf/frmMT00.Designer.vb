<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMT00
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
        Me.henkan = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.gen = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.opWa = New System.Windows.Forms.RadioButton
        Me.opSei = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbHasu = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtMail = New System.Windows.Forms.TextBox
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.cmbkesan = New System.Windows.Forms.ComboBox
        Me.cmbkeday = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.cmbkHasu = New System.Windows.Forms.ComboBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.cmbSuryo = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.cmbZaiko = New System.Windows.Forms.ComboBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.kihonPage = New System.Windows.Forms.TabPage
        Me.zeiPage = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.nextzei_k = New System.Windows.Forms.TextBox
        Me.henkou_k = New System.Windows.Forms.TextBox
        Me.lbZei = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.nextzei = New System.Windows.Forms.TextBox
        Me.henkouzei = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.cmb_n_day = New System.Windows.Forms.ComboBox
        Me.cmb_n_month = New System.Windows.Forms.ComboBox
        Me.cmb_n_year = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.cmb_h_day = New System.Windows.Forms.ComboBox
        Me.cmb_h_month = New System.Windows.Forms.ComboBox
        Me.cmb_h_year = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.zei = New System.Windows.Forms.TextBox
        Me.cmbday = New System.Windows.Forms.ComboBox
        Me.cmbmonth = New System.Windows.Forms.ComboBox
        Me.cmbyear = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.opround = New System.Windows.Forms.RadioButton
        Me.opup = New System.Windows.Forms.RadioButton
        Me.opcut = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.opden = New System.Windows.Forms.RadioButton
        Me.opseikyu = New System.Windows.Forms.RadioButton
        Me.ophikazei = New System.Windows.Forms.RadioButton
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.kihonPage.SuspendLayout()
        Me.zeiPage.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.henkan)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.gen)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.opWa)
        Me.GroupBox1.Controls.Add(Me.opSei)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(15, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(344, 46)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "暦区分設定"
        '
        'henkan
        '
        Me.henkan.Location = New System.Drawing.Point(277, 17)
        Me.henkan.Name = "henkan"
        Me.henkan.Size = New System.Drawing.Size(53, 19)
        Me.henkan.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(206, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "暦変換定数"
        '
        'gen
        '
        Me.gen.Location = New System.Drawing.Point(160, 17)
        Me.gen.Name = "gen"
        Me.gen.Size = New System.Drawing.Size(32, 19)
        Me.gen.TabIndex = 3
        Me.gen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(125, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "元号"
        '
        'opWa
        '
        Me.opWa.AutoSize = True
        Me.opWa.ForeColor = System.Drawing.Color.Black
        Me.opWa.Location = New System.Drawing.Point(72, 18)
        Me.opWa.Name = "opWa"
        Me.opWa.Size = New System.Drawing.Size(47, 16)
        Me.opWa.TabIndex = 1
        Me.opWa.TabStop = True
        Me.opWa.Text = "和暦"
        Me.opWa.UseVisualStyleBackColor = True
        '
        'opSei
        '
        Me.opSei.AutoSize = True
        Me.opSei.ForeColor = System.Drawing.Color.Black
        Me.opSei.Location = New System.Drawing.Point(19, 18)
        Me.opSei.Name = "opSei"
        Me.opSei.Size = New System.Drawing.Size(47, 16)
        Me.opSei.TabIndex = 0
        Me.opSei.TabStop = True
        Me.opSei.Text = "西暦"
        Me.opSei.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(27, 131)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "在庫端数処理"
        '
        'cmbHasu
        '
        Me.cmbHasu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHasu.FormattingEnabled = True
        Me.cmbHasu.Location = New System.Drawing.Point(118, 128)
        Me.cmbHasu.Name = "cmbHasu"
        Me.cmbHasu.Size = New System.Drawing.Size(89, 20)
        Me.cmbHasu.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(27, 198)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 12)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "メールアドレス"
        '
        'txtMail
        '
        Me.txtMail.Location = New System.Drawing.Point(118, 195)
        Me.txtMail.Name = "txtMail"
        Me.txtMail.Size = New System.Drawing.Size(249, 19)
        Me.txtMail.TabIndex = 12
        '
        'ToolStrip
        '
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(410, 25)
        Me.ToolStrip.TabIndex = 25
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'cmbkesan
        '
        Me.cmbkesan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbkesan.FormattingEnabled = True
        Me.cmbkesan.Location = New System.Drawing.Point(66, 65)
        Me.cmbkesan.Name = "cmbkesan"
        Me.cmbkesan.Size = New System.Drawing.Size(38, 20)
        Me.cmbkesan.TabIndex = 6
        '
        'cmbkeday
        '
        Me.cmbkeday.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbkeday.FormattingEnabled = True
        Me.cmbkeday.Location = New System.Drawing.Point(169, 66)
        Me.cmbkeday.Name = "cmbkeday"
        Me.cmbkeday.Size = New System.Drawing.Size(38, 20)
        Me.cmbkeday.TabIndex = 27
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(19, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "決算月"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(122, 69)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "決算日"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(27, 98)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(77, 12)
        Me.Label27.TabIndex = 37
        Me.Label27.Text = "金額端数処理"
        '
        'cmbkHasu
        '
        Me.cmbkHasu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbkHasu.FormattingEnabled = True
        Me.cmbkHasu.Location = New System.Drawing.Point(118, 95)
        Me.cmbkHasu.Name = "cmbkHasu"
        Me.cmbkHasu.Size = New System.Drawing.Size(89, 20)
        Me.cmbkHasu.TabIndex = 38
        Me.cmbkHasu.TabStop = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(221, 98)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 12)
        Me.Label28.TabIndex = 39
        Me.Label28.Text = "数量管理"
        '
        'cmbSuryo
        '
        Me.cmbSuryo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSuryo.FormattingEnabled = True
        Me.cmbSuryo.Location = New System.Drawing.Point(280, 95)
        Me.cmbSuryo.Name = "cmbSuryo"
        Me.cmbSuryo.Size = New System.Drawing.Size(73, 20)
        Me.cmbSuryo.TabIndex = 40
        Me.cmbSuryo.TabStop = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(27, 162)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(77, 12)
        Me.Label26.TabIndex = 41
        Me.Label26.Text = "在庫評価方法"
        '
        'cmbZaiko
        '
        Me.cmbZaiko.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZaiko.FormattingEnabled = True
        Me.cmbZaiko.Location = New System.Drawing.Point(118, 159)
        Me.cmbZaiko.Name = "cmbZaiko"
        Me.cmbZaiko.Size = New System.Drawing.Size(89, 20)
        Me.cmbZaiko.TabIndex = 42
        Me.cmbZaiko.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.kihonPage)
        Me.TabControl1.Controls.Add(Me.zeiPage)
        Me.TabControl1.Location = New System.Drawing.Point(12, 28)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(393, 333)
        Me.TabControl1.TabIndex = 43
        '
        'kihonPage
        '
        Me.kihonPage.BackColor = System.Drawing.SystemColors.Control
        Me.kihonPage.Controls.Add(Me.GroupBox1)
        Me.kihonPage.Controls.Add(Me.Label26)
        Me.kihonPage.Controls.Add(Me.Label5)
        Me.kihonPage.Controls.Add(Me.txtMail)
        Me.kihonPage.Controls.Add(Me.cmbZaiko)
        Me.kihonPage.Controls.Add(Me.cmbkeday)
        Me.kihonPage.Controls.Add(Me.Label6)
        Me.kihonPage.Controls.Add(Me.Label27)
        Me.kihonPage.Controls.Add(Me.cmbkHasu)
        Me.kihonPage.Controls.Add(Me.Label28)
        Me.kihonPage.Controls.Add(Me.Label4)
        Me.kihonPage.Controls.Add(Me.cmbHasu)
        Me.kihonPage.Controls.Add(Me.cmbSuryo)
        Me.kihonPage.Controls.Add(Me.cmbkesan)
        Me.kihonPage.Controls.Add(Me.Label3)
        Me.kihonPage.Location = New System.Drawing.Point(4, 22)
        Me.kihonPage.Name = "kihonPage"
        Me.kihonPage.Padding = New System.Windows.Forms.Padding(3)
        Me.kihonPage.Size = New System.Drawing.Size(385, 307)
        Me.kihonPage.TabIndex = 0
        Me.kihonPage.Text = "基本情報"
        '
        'zeiPage
        '
        Me.zeiPage.BackColor = System.Drawing.SystemColors.Control
        Me.zeiPage.Controls.Add(Me.GroupBox3)
        Me.zeiPage.Controls.Add(Me.GroupBox2)
        Me.zeiPage.Location = New System.Drawing.Point(4, 22)
        Me.zeiPage.Name = "zeiPage"
        Me.zeiPage.Padding = New System.Windows.Forms.Padding(3)
        Me.zeiPage.Size = New System.Drawing.Size(385, 307)
        Me.zeiPage.TabIndex = 1
        Me.zeiPage.Text = "消費税"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.nextzei_k)
        Me.GroupBox3.Controls.Add(Me.henkou_k)
        Me.GroupBox3.Controls.Add(Me.lbZei)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.nextzei)
        Me.GroupBox3.Controls.Add(Me.henkouzei)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.cmb_n_day)
        Me.GroupBox3.Controls.Add(Me.cmb_n_month)
        Me.GroupBox3.Controls.Add(Me.cmb_n_year)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.cmb_h_day)
        Me.GroupBox3.Controls.Add(Me.cmb_h_month)
        Me.GroupBox3.Controls.Add(Me.cmb_h_year)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.zei)
        Me.GroupBox3.Controls.Add(Me.cmbday)
        Me.GroupBox3.Controls.Add(Me.cmbmonth)
        Me.GroupBox3.Controls.Add(Me.cmbyear)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox3.Location = New System.Drawing.Point(16, 115)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(352, 171)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "税率設定"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(329, 111)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(11, 12)
        Me.Label30.TabIndex = 39
        Me.Label30.Text = "%"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(271, 20)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(53, 12)
        Me.Label31.TabIndex = 39
        Me.Label31.Text = "軽減税率"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(329, 75)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(11, 12)
        Me.Label29.TabIndex = 38
        Me.Label29.Text = "%"
        '
        'nextzei_k
        '
        Me.nextzei_k.Location = New System.Drawing.Point(273, 108)
        Me.nextzei_k.Name = "nextzei_k"
        Me.nextzei_k.Size = New System.Drawing.Size(50, 19)
        Me.nextzei_k.TabIndex = 38
        Me.nextzei_k.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'henkou_k
        '
        Me.henkou_k.Location = New System.Drawing.Point(272, 72)
        Me.henkou_k.Name = "henkou_k"
        Me.henkou_k.Size = New System.Drawing.Size(51, 19)
        Me.henkou_k.TabIndex = 37
        Me.henkou_k.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbZei
        '
        Me.lbZei.AutoSize = True
        Me.lbZei.Location = New System.Drawing.Point(16, 142)
        Me.lbZei.Name = "lbZei"
        Me.lbZei.Size = New System.Drawing.Size(30, 12)
        Me.lbZei.TabIndex = 36
        Me.lbZei.Text = "lbZei"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(256, 111)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(11, 12)
        Me.Label25.TabIndex = 35
        Me.Label25.Text = "%"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(256, 75)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(11, 12)
        Me.Label24.TabIndex = 34
        Me.Label24.Text = "%"
        '
        'nextzei
        '
        Me.nextzei.Location = New System.Drawing.Point(200, 108)
        Me.nextzei.Name = "nextzei"
        Me.nextzei.Size = New System.Drawing.Size(50, 19)
        Me.nextzei.TabIndex = 2
        Me.nextzei.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'henkouzei
        '
        Me.henkouzei.Location = New System.Drawing.Point(200, 72)
        Me.henkouzei.Name = "henkouzei"
        Me.henkouzei.Size = New System.Drawing.Size(50, 19)
        Me.henkouzei.TabIndex = 1
        Me.henkouzei.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(176, 111)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(17, 12)
        Me.Label23.TabIndex = 31
        Me.Label23.Text = "～"
        '
        'cmb_n_day
        '
        Me.cmb_n_day.FormattingEnabled = True
        Me.cmb_n_day.Location = New System.Drawing.Point(121, 108)
        Me.cmb_n_day.Name = "cmb_n_day"
        Me.cmb_n_day.Size = New System.Drawing.Size(49, 20)
        Me.cmb_n_day.TabIndex = 30
        Me.cmb_n_day.TabStop = False
        '
        'cmb_n_month
        '
        Me.cmb_n_month.FormattingEnabled = True
        Me.cmb_n_month.Location = New System.Drawing.Point(72, 108)
        Me.cmb_n_month.Name = "cmb_n_month"
        Me.cmb_n_month.Size = New System.Drawing.Size(49, 20)
        Me.cmb_n_month.TabIndex = 15
        Me.cmb_n_month.TabStop = False
        '
        'cmb_n_year
        '
        Me.cmb_n_year.FormattingEnabled = True
        Me.cmb_n_year.Location = New System.Drawing.Point(12, 108)
        Me.cmb_n_year.Name = "cmb_n_year"
        Me.cmb_n_year.Size = New System.Drawing.Size(60, 20)
        Me.cmb_n_year.TabIndex = 14
        Me.cmb_n_year.TabStop = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(176, 75)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(17, 12)
        Me.Label22.TabIndex = 27
        Me.Label22.Text = "～"
        '
        'cmb_h_day
        '
        Me.cmb_h_day.FormattingEnabled = True
        Me.cmb_h_day.Location = New System.Drawing.Point(121, 72)
        Me.cmb_h_day.Name = "cmb_h_day"
        Me.cmb_h_day.Size = New System.Drawing.Size(49, 20)
        Me.cmb_h_day.TabIndex = 12
        Me.cmb_h_day.TabStop = False
        '
        'cmb_h_month
        '
        Me.cmb_h_month.FormattingEnabled = True
        Me.cmb_h_month.Location = New System.Drawing.Point(72, 72)
        Me.cmb_h_month.Name = "cmb_h_month"
        Me.cmb_h_month.Size = New System.Drawing.Size(49, 20)
        Me.cmb_h_month.TabIndex = 11
        Me.cmb_h_month.TabStop = False
        '
        'cmb_h_year
        '
        Me.cmb_h_year.FormattingEnabled = True
        Me.cmb_h_year.Location = New System.Drawing.Point(12, 72)
        Me.cmb_h_year.Name = "cmb_h_year"
        Me.cmb_h_year.Size = New System.Drawing.Size(60, 20)
        Me.cmb_h_year.TabIndex = 10
        Me.cmb_h_year.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(221, 20)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 12)
        Me.Label21.TabIndex = 23
        Me.Label21.Text = "税率"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(16, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(61, 12)
        Me.Label20.TabIndex = 22
        Me.Label20.Text = "適用期間  "
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(256, 38)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(11, 12)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "%"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(176, 38)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(17, 12)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "～"
        '
        'zei
        '
        Me.zei.Enabled = False
        Me.zei.Location = New System.Drawing.Point(199, 35)
        Me.zei.Name = "zei"
        Me.zei.Size = New System.Drawing.Size(51, 19)
        Me.zei.TabIndex = 0
        Me.zei.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbday
        '
        Me.cmbday.FormattingEnabled = True
        Me.cmbday.Location = New System.Drawing.Point(121, 35)
        Me.cmbday.Name = "cmbday"
        Me.cmbday.Size = New System.Drawing.Size(49, 20)
        Me.cmbday.TabIndex = 8
        Me.cmbday.TabStop = False
        '
        'cmbmonth
        '
        Me.cmbmonth.FormattingEnabled = True
        Me.cmbmonth.Location = New System.Drawing.Point(72, 35)
        Me.cmbmonth.Name = "cmbmonth"
        Me.cmbmonth.Size = New System.Drawing.Size(49, 20)
        Me.cmbmonth.TabIndex = 7
        Me.cmbmonth.TabStop = False
        '
        'cmbyear
        '
        Me.cmbyear.FormattingEnabled = True
        Me.cmbyear.Location = New System.Drawing.Point(12, 35)
        Me.cmbyear.Name = "cmbyear"
        Me.cmbyear.Size = New System.Drawing.Size(60, 20)
        Me.cmbyear.TabIndex = 6
        Me.cmbyear.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox2.Location = New System.Drawing.Point(16, 18)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(352, 91)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "課税方法（デフォルト）"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.opround)
        Me.Panel2.Controls.Add(Me.opup)
        Me.Panel2.Controls.Add(Me.opcut)
        Me.Panel2.Location = New System.Drawing.Point(65, 53)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(258, 27)
        Me.Panel2.TabIndex = 17
        '
        'opround
        '
        Me.opround.AutoSize = True
        Me.opround.ForeColor = System.Drawing.Color.Black
        Me.opround.Location = New System.Drawing.Point(15, 3)
        Me.opround.Name = "opround"
        Me.opround.Size = New System.Drawing.Size(71, 16)
        Me.opround.TabIndex = 3
        Me.opround.Text = "四捨五入"
        Me.opround.UseVisualStyleBackColor = True
        '
        'opup
        '
        Me.opup.AutoSize = True
        Me.opup.ForeColor = System.Drawing.Color.Black
        Me.opup.Location = New System.Drawing.Point(181, 3)
        Me.opup.Name = "opup"
        Me.opup.Size = New System.Drawing.Size(57, 16)
        Me.opup.TabIndex = 5
        Me.opup.Text = "切上げ"
        Me.opup.UseVisualStyleBackColor = True
        '
        'opcut
        '
        Me.opcut.AutoSize = True
        Me.opcut.ForeColor = System.Drawing.Color.Black
        Me.opcut.Location = New System.Drawing.Point(92, 3)
        Me.opcut.Name = "opcut"
        Me.opcut.Size = New System.Drawing.Size(56, 16)
        Me.opcut.TabIndex = 4
        Me.opcut.Text = "切捨て"
        Me.opcut.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.opden)
        Me.Panel1.Controls.Add(Me.opseikyu)
        Me.Panel1.Controls.Add(Me.ophikazei)
        Me.Panel1.Location = New System.Drawing.Point(65, 18)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(258, 29)
        Me.Panel1.TabIndex = 16
        '
        'opden
        '
        Me.opden.AutoSize = True
        Me.opden.ForeColor = System.Drawing.Color.Black
        Me.opden.Location = New System.Drawing.Point(15, 8)
        Me.opden.Name = "opden"
        Me.opden.Size = New System.Drawing.Size(71, 16)
        Me.opden.TabIndex = 0
        Me.opden.Text = "伝票単位"
        Me.opden.UseVisualStyleBackColor = True
        '
        'opseikyu
        '
        Me.opseikyu.AutoSize = True
        Me.opseikyu.ForeColor = System.Drawing.Color.Black
        Me.opseikyu.Location = New System.Drawing.Point(92, 8)
        Me.opseikyu.Name = "opseikyu"
        Me.opseikyu.Size = New System.Drawing.Size(83, 16)
        Me.opseikyu.TabIndex = 1
        Me.opseikyu.Text = "請求書単位"
        Me.opseikyu.UseVisualStyleBackColor = True
        '
        'ophikazei
        '
        Me.ophikazei.AutoSize = True
        Me.ophikazei.ForeColor = System.Drawing.Color.Black
        Me.ophikazei.Location = New System.Drawing.Point(181, 8)
        Me.ophikazei.Name = "ophikazei"
        Me.ophikazei.Size = New System.Drawing.Size(59, 16)
        Me.ophikazei.TabIndex = 2
        Me.ophikazei.Text = "非課税"
        Me.ophikazei.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(15, 58)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "端数処理"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(15, 28)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 12)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "税通知"
        '
        'frmMT00
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 372)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip)
        Me.MaximizeBox = False
        Me.Name = "frmMT00"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "基本設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.kihonPage.ResumeLayout(False)
        Me.kihonPage.PerformLayout()
        Me.zeiPage.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents opSei As System.Windows.Forms.RadioButton
    Friend WithEvents henkan As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gen As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents opWa As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbHasu As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMail As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmbkesan As System.Windows.Forms.ComboBox
    Friend WithEvents cmbkeday As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cmbkHasu As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmbSuryo As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cmbZaiko As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents kihonPage As System.Windows.Forms.TabPage
    Friend WithEvents zeiPage As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents nextzei_k As System.Windows.Forms.TextBox
    Friend WithEvents henkou_k As System.Windows.Forms.TextBox
    Friend WithEvents lbZei As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents nextzei As System.Windows.Forms.TextBox
    Friend WithEvents henkouzei As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmb_n_day As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_n_month As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_n_year As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cmb_h_day As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_h_month As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_h_year As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents zei As System.Windows.Forms.TextBox
    Friend WithEvents cmbday As System.Windows.Forms.ComboBox
    Friend WithEvents cmbmonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbyear As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents opround As System.Windows.Forms.RadioButton
    Friend WithEvents opup As System.Windows.Forms.RadioButton
    Friend WithEvents opcut As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents opden As System.Windows.Forms.RadioButton
    Friend WithEvents opseikyu As System.Windows.Forms.RadioButton
    Friend WithEvents ophikazei As System.Windows.Forms.RadioButton
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
End Class
