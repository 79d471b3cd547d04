Partial Class frmInpDen
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DenTab = New System.Windows.Forms.TabControl()
        Me.shiPage = New System.Windows.Forms.TabPage()
        Me.txt仕入金額端数 = New System.Windows.Forms.TextBox()
        Me.txt仕入税端数 = New System.Windows.Forms.TextBox()
        Me.txt仕入税率 = New System.Windows.Forms.TextBox()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.shiTana10 = New System.Windows.Forms.TextBox()
        Me.shiTana9 = New System.Windows.Forms.TextBox()
        Me.shiTana8 = New System.Windows.Forms.TextBox()
        Me.shiTana7 = New System.Windows.Forms.TextBox()
        Me.shiTana6 = New System.Windows.Forms.TextBox()
        Me.shiTana5 = New System.Windows.Forms.TextBox()
        Me.shiTana4 = New System.Windows.Forms.TextBox()
        Me.shiTana3 = New System.Windows.Forms.TextBox()
        Me.shiTana2 = New System.Windows.Forms.TextBox()
        Me.shiTana1 = New System.Windows.Forms.TextBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.shiBikoh = New System.Windows.Forms.TextBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.shiGkei = New System.Windows.Forms.TextBox()
        Me.shiZei = New System.Windows.Forms.TextBox()
        Me.shiSkei = New System.Windows.Forms.TextBox()
        Me.shiZei10 = New System.Windows.Forms.TextBox()
        Me.shiZei9 = New System.Windows.Forms.TextBox()
        Me.shiZei8 = New System.Windows.Forms.TextBox()
        Me.shiZei7 = New System.Windows.Forms.TextBox()
        Me.shiZei6 = New System.Windows.Forms.TextBox()
        Me.shiZei5 = New System.Windows.Forms.TextBox()
        Me.shiZei4 = New System.Windows.Forms.TextBox()
        Me.shiZei3 = New System.Windows.Forms.TextBox()
        Me.shiZei2 = New System.Windows.Forms.TextBox()
        Me.shiKin10 = New System.Windows.Forms.TextBox()
        Me.shiKin9 = New System.Windows.Forms.TextBox()
        Me.shiKin8 = New System.Windows.Forms.TextBox()
        Me.shiKin7 = New System.Windows.Forms.TextBox()
        Me.shiKin6 = New System.Windows.Forms.TextBox()
        Me.shiKin5 = New System.Windows.Forms.TextBox()
        Me.shiKin4 = New System.Windows.Forms.TextBox()
        Me.shiKin3 = New System.Windows.Forms.TextBox()
        Me.shiKin2 = New System.Windows.Forms.TextBox()
        Me.shiTanka10 = New System.Windows.Forms.TextBox()
        Me.shiTanka9 = New System.Windows.Forms.TextBox()
        Me.shiTanka8 = New System.Windows.Forms.TextBox()
        Me.shiTanka7 = New System.Windows.Forms.TextBox()
        Me.shiTanka6 = New System.Windows.Forms.TextBox()
        Me.shiTanka5 = New System.Windows.Forms.TextBox()
        Me.shiTanka4 = New System.Windows.Forms.TextBox()
        Me.shiTanka3 = New System.Windows.Forms.TextBox()
        Me.shiTanka2 = New System.Windows.Forms.TextBox()
        Me.shiTan10 = New System.Windows.Forms.TextBox()
        Me.shiTan9 = New System.Windows.Forms.TextBox()
        Me.shiTan8 = New System.Windows.Forms.TextBox()
        Me.shiTan7 = New System.Windows.Forms.TextBox()
        Me.shiTan6 = New System.Windows.Forms.TextBox()
        Me.shiTan5 = New System.Windows.Forms.TextBox()
        Me.shiTan4 = New System.Windows.Forms.TextBox()
        Me.shiTan3 = New System.Windows.Forms.TextBox()
        Me.shiTan2 = New System.Windows.Forms.TextBox()
        Me.shiSu10 = New System.Windows.Forms.TextBox()
        Me.shiSu9 = New System.Windows.Forms.TextBox()
        Me.shiSu8 = New System.Windows.Forms.TextBox()
        Me.shiSu7 = New System.Windows.Forms.TextBox()
        Me.shiSu6 = New System.Windows.Forms.TextBox()
        Me.shiSu5 = New System.Windows.Forms.TextBox()
        Me.shiSu4 = New System.Windows.Forms.TextBox()
        Me.shiSu3 = New System.Windows.Forms.TextBox()
        Me.shiSu2 = New System.Windows.Forms.TextBox()
        Me.shiKikaku10 = New System.Windows.Forms.TextBox()
        Me.shiKikaku9 = New System.Windows.Forms.TextBox()
        Me.shiKikaku8 = New System.Windows.Forms.TextBox()
        Me.shiKikaku7 = New System.Windows.Forms.TextBox()
        Me.shiKikaku6 = New System.Windows.Forms.TextBox()
        Me.shiKikaku5 = New System.Windows.Forms.TextBox()
        Me.shiKikaku4 = New System.Windows.Forms.TextBox()
        Me.shiKikaku3 = New System.Windows.Forms.TextBox()
        Me.shiKikaku2 = New System.Windows.Forms.TextBox()
        Me.shiSyName10 = New System.Windows.Forms.TextBox()
        Me.shiSyName9 = New System.Windows.Forms.TextBox()
        Me.shiSyName8 = New System.Windows.Forms.TextBox()
        Me.shiSyName7 = New System.Windows.Forms.TextBox()
        Me.shiSyName6 = New System.Windows.Forms.TextBox()
        Me.shiSyName5 = New System.Windows.Forms.TextBox()
        Me.shiSyName4 = New System.Windows.Forms.TextBox()
        Me.shiSyName3 = New System.Windows.Forms.TextBox()
        Me.shiSyName2 = New System.Windows.Forms.TextBox()
        Me.shiSyCode10 = New System.Windows.Forms.TextBox()
        Me.shiSyCode9 = New System.Windows.Forms.TextBox()
        Me.shiSyCode8 = New System.Windows.Forms.TextBox()
        Me.shiSyCode7 = New System.Windows.Forms.TextBox()
        Me.shiSyCode6 = New System.Windows.Forms.TextBox()
        Me.shiSyCode5 = New System.Windows.Forms.TextBox()
        Me.shiSyCode4 = New System.Windows.Forms.TextBox()
        Me.shiSyCode3 = New System.Windows.Forms.TextBox()
        Me.shiSyCode2 = New System.Windows.Forms.TextBox()
        Me.shiZei1 = New System.Windows.Forms.TextBox()
        Me.shiKin1 = New System.Windows.Forms.TextBox()
        Me.shiTanka1 = New System.Windows.Forms.TextBox()
        Me.shiTan1 = New System.Windows.Forms.TextBox()
        Me.shiSu1 = New System.Windows.Forms.TextBox()
        Me.shiKikaku1 = New System.Windows.Forms.TextBox()
        Me.shiSyName1 = New System.Windows.Forms.TextBox()
        Me.shiSyCode1 = New System.Windows.Forms.TextBox()
        Me.lbShiGyo10 = New System.Windows.Forms.Label()
        Me.lbShiGyo9 = New System.Windows.Forms.Label()
        Me.lbShiGyo8 = New System.Windows.Forms.Label()
        Me.lbShiGyo7 = New System.Windows.Forms.Label()
        Me.lbShiGyo6 = New System.Windows.Forms.Label()
        Me.lbShiGyo5 = New System.Windows.Forms.Label()
        Me.lbShiGyo4 = New System.Windows.Forms.Label()
        Me.lbShiGyo3 = New System.Windows.Forms.Label()
        Me.lbShiGyo2 = New System.Windows.Forms.Label()
        Me.lbShiGyo1 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.harPage = New System.Windows.Forms.TabPage()
        Me.harGp = New System.Windows.Forms.GroupBox()
        Me.harTgBkName = New System.Windows.Forms.TextBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.harTgNo = New System.Windows.Forms.TextBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.harTgDate = New System.Windows.Forms.TextBox()
        Me.harKin8 = New System.Windows.Forms.TextBox()
        Me.harKin7 = New System.Windows.Forms.TextBox()
        Me.harKin6 = New System.Windows.Forms.TextBox()
        Me.harKin5 = New System.Windows.Forms.TextBox()
        Me.harKin4 = New System.Windows.Forms.TextBox()
        Me.harKin3 = New System.Windows.Forms.TextBox()
        Me.harKin2 = New System.Windows.Forms.TextBox()
        Me.harBikoh8 = New System.Windows.Forms.TextBox()
        Me.harBikoh7 = New System.Windows.Forms.TextBox()
        Me.harBikoh6 = New System.Windows.Forms.TextBox()
        Me.harBikoh5 = New System.Windows.Forms.TextBox()
        Me.harBikoh4 = New System.Windows.Forms.TextBox()
        Me.harBikoh3 = New System.Windows.Forms.TextBox()
        Me.harBikoh2 = New System.Windows.Forms.TextBox()
        Me.harKin1 = New System.Windows.Forms.TextBox()
        Me.harBikoh1 = New System.Windows.Forms.TextBox()
        Me.TextBox182 = New System.Windows.Forms.TextBox()
        Me.TextBox181 = New System.Windows.Forms.TextBox()
        Me.TextBox180 = New System.Windows.Forms.TextBox()
        Me.TextBox179 = New System.Windows.Forms.TextBox()
        Me.TextBox178 = New System.Windows.Forms.TextBox()
        Me.TextBox177 = New System.Windows.Forms.TextBox()
        Me.TextBox176 = New System.Windows.Forms.TextBox()
        Me.TextBox175 = New System.Windows.Forms.TextBox()
        Me.lbHarGyo8 = New System.Windows.Forms.Label()
        Me.lbHarGyo7 = New System.Windows.Forms.Label()
        Me.lbHarGyo6 = New System.Windows.Forms.Label()
        Me.lbHarGyo5 = New System.Windows.Forms.Label()
        Me.lbHarGyo4 = New System.Windows.Forms.Label()
        Me.lbHarGyo3 = New System.Windows.Forms.Label()
        Me.lbHarGyo2 = New System.Windows.Forms.Label()
        Me.lbHarGyo1 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.syuPage = New System.Windows.Forms.TabPage()
        Me.lbSyuGyo10 = New System.Windows.Forms.Label()
        Me.lbSyuGyo9 = New System.Windows.Forms.Label()
        Me.lbSyuGyo8 = New System.Windows.Forms.Label()
        Me.lbSyuGyo7 = New System.Windows.Forms.Label()
        Me.lbSyuGyo6 = New System.Windows.Forms.Label()
        Me.lbSyuGyo5 = New System.Windows.Forms.Label()
        Me.lbSyuGyo4 = New System.Windows.Forms.Label()
        Me.lbSyuGyo3 = New System.Windows.Forms.Label()
        Me.lbSyuGyo2 = New System.Windows.Forms.Label()
        Me.syuBikoh10 = New System.Windows.Forms.TextBox()
        Me.syuBikoh9 = New System.Windows.Forms.TextBox()
        Me.syuBikoh8 = New System.Windows.Forms.TextBox()
        Me.syuBikoh7 = New System.Windows.Forms.TextBox()
        Me.syuBikoh6 = New System.Windows.Forms.TextBox()
        Me.syuBikoh5 = New System.Windows.Forms.TextBox()
        Me.syuBikoh4 = New System.Windows.Forms.TextBox()
        Me.syuBikoh3 = New System.Windows.Forms.TextBox()
        Me.syuBikoh2 = New System.Windows.Forms.TextBox()
        Me.syuTana10 = New System.Windows.Forms.TextBox()
        Me.syuTana9 = New System.Windows.Forms.TextBox()
        Me.syuTana8 = New System.Windows.Forms.TextBox()
        Me.syuTana7 = New System.Windows.Forms.TextBox()
        Me.syuTana6 = New System.Windows.Forms.TextBox()
        Me.syuTana5 = New System.Windows.Forms.TextBox()
        Me.syuTana4 = New System.Windows.Forms.TextBox()
        Me.syuTana3 = New System.Windows.Forms.TextBox()
        Me.syuTana2 = New System.Windows.Forms.TextBox()
        Me.syuTan10 = New System.Windows.Forms.TextBox()
        Me.syuTan9 = New System.Windows.Forms.TextBox()
        Me.syuTan8 = New System.Windows.Forms.TextBox()
        Me.syuTan7 = New System.Windows.Forms.TextBox()
        Me.syuTan6 = New System.Windows.Forms.TextBox()
        Me.syuTan5 = New System.Windows.Forms.TextBox()
        Me.syuTan4 = New System.Windows.Forms.TextBox()
        Me.syuTan3 = New System.Windows.Forms.TextBox()
        Me.syuTan2 = New System.Windows.Forms.TextBox()
        Me.syuSu10 = New System.Windows.Forms.TextBox()
        Me.syuSu9 = New System.Windows.Forms.TextBox()
        Me.syuSu8 = New System.Windows.Forms.TextBox()
        Me.syuSu7 = New System.Windows.Forms.TextBox()
        Me.syuSu6 = New System.Windows.Forms.TextBox()
        Me.syuSu5 = New System.Windows.Forms.TextBox()
        Me.syuSu4 = New System.Windows.Forms.TextBox()
        Me.syuSu3 = New System.Windows.Forms.TextBox()
        Me.syuSu2 = New System.Windows.Forms.TextBox()
        Me.syuKikaku10 = New System.Windows.Forms.TextBox()
        Me.syuKikaku9 = New System.Windows.Forms.TextBox()
        Me.syuKikaku8 = New System.Windows.Forms.TextBox()
        Me.syuKikaku7 = New System.Windows.Forms.TextBox()
        Me.syuKikaku6 = New System.Windows.Forms.TextBox()
        Me.syuKikaku5 = New System.Windows.Forms.TextBox()
        Me.syuKikaku4 = New System.Windows.Forms.TextBox()
        Me.syuKikaku3 = New System.Windows.Forms.TextBox()
        Me.syuKikaku2 = New System.Windows.Forms.TextBox()
        Me.syuSyName10 = New System.Windows.Forms.TextBox()
        Me.syuSyName9 = New System.Windows.Forms.TextBox()
        Me.syuSyName8 = New System.Windows.Forms.TextBox()
        Me.syuSyName7 = New System.Windows.Forms.TextBox()
        Me.syuSyName6 = New System.Windows.Forms.TextBox()
        Me.syuSyName5 = New System.Windows.Forms.TextBox()
        Me.syuSyName4 = New System.Windows.Forms.TextBox()
        Me.syuSyName3 = New System.Windows.Forms.TextBox()
        Me.syuSyName2 = New System.Windows.Forms.TextBox()
        Me.syuSyCode10 = New System.Windows.Forms.TextBox()
        Me.syuSyCode9 = New System.Windows.Forms.TextBox()
        Me.syuSyCode8 = New System.Windows.Forms.TextBox()
        Me.syuSyCode7 = New System.Windows.Forms.TextBox()
        Me.syuSyCode6 = New System.Windows.Forms.TextBox()
        Me.syuSyCode5 = New System.Windows.Forms.TextBox()
        Me.syuSyCode4 = New System.Windows.Forms.TextBox()
        Me.syuSyCode3 = New System.Windows.Forms.TextBox()
        Me.syuSyCode2 = New System.Windows.Forms.TextBox()
        Me.lbSyuGyo1 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.syuBikoh1 = New System.Windows.Forms.TextBox()
        Me.syuTana1 = New System.Windows.Forms.TextBox()
        Me.syuTan1 = New System.Windows.Forms.TextBox()
        Me.syuSu1 = New System.Windows.Forms.TextBox()
        Me.syuKikaku1 = New System.Windows.Forms.TextBox()
        Me.syuSyName1 = New System.Windows.Forms.TextBox()
        Me.syuSyCode1 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBox71 = New System.Windows.Forms.TextBox()
        Me.TextBox72 = New System.Windows.Forms.TextBox()
        Me.TextBox73 = New System.Windows.Forms.TextBox()
        Me.TextBox74 = New System.Windows.Forms.TextBox()
        Me.TextBox75 = New System.Windows.Forms.TextBox()
        Me.TextBox76 = New System.Windows.Forms.TextBox()
        Me.TextBox77 = New System.Windows.Forms.TextBox()
        Me.TextBox78 = New System.Windows.Forms.TextBox()
        Me.TextBox79 = New System.Windows.Forms.TextBox()
        Me.TextBox80 = New System.Windows.Forms.TextBox()
        Me.TextBox81 = New System.Windows.Forms.TextBox()
        Me.TextBox82 = New System.Windows.Forms.TextBox()
        Me.TextBox83 = New System.Windows.Forms.TextBox()
        Me.TextBox84 = New System.Windows.Forms.TextBox()
        Me.TextBox85 = New System.Windows.Forms.TextBox()
        Me.TextBox86 = New System.Windows.Forms.TextBox()
        Me.TextBox87 = New System.Windows.Forms.TextBox()
        Me.TextBox88 = New System.Windows.Forms.TextBox()
        Me.TextBox89 = New System.Windows.Forms.TextBox()
        Me.TextBox90 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBox91 = New System.Windows.Forms.TextBox()
        Me.TextBox92 = New System.Windows.Forms.TextBox()
        Me.TextBox93 = New System.Windows.Forms.TextBox()
        Me.TextBox94 = New System.Windows.Forms.TextBox()
        Me.TextBox95 = New System.Windows.Forms.TextBox()
        Me.TextBox96 = New System.Windows.Forms.TextBox()
        Me.TextBox97 = New System.Windows.Forms.TextBox()
        Me.TextBox98 = New System.Windows.Forms.TextBox()
        Me.TextBox99 = New System.Windows.Forms.TextBox()
        Me.TextBox100 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox101 = New System.Windows.Forms.TextBox()
        Me.TextBox102 = New System.Windows.Forms.TextBox()
        Me.TextBox103 = New System.Windows.Forms.TextBox()
        Me.TextBox104 = New System.Windows.Forms.TextBox()
        Me.TextBox105 = New System.Windows.Forms.TextBox()
        Me.TextBox106 = New System.Windows.Forms.TextBox()
        Me.TextBox107 = New System.Windows.Forms.TextBox()
        Me.TextBox108 = New System.Windows.Forms.TextBox()
        Me.TextBox109 = New System.Windows.Forms.TextBox()
        Me.TextBox110 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox111 = New System.Windows.Forms.TextBox()
        Me.TextBox112 = New System.Windows.Forms.TextBox()
        Me.TextBox113 = New System.Windows.Forms.TextBox()
        Me.TextBox114 = New System.Windows.Forms.TextBox()
        Me.TextBox115 = New System.Windows.Forms.TextBox()
        Me.TextBox116 = New System.Windows.Forms.TextBox()
        Me.TextBox117 = New System.Windows.Forms.TextBox()
        Me.TextBox118 = New System.Windows.Forms.TextBox()
        Me.TextBox119 = New System.Windows.Forms.TextBox()
        Me.TextBox120 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox121 = New System.Windows.Forms.TextBox()
        Me.TextBox122 = New System.Windows.Forms.TextBox()
        Me.TextBox123 = New System.Windows.Forms.TextBox()
        Me.TextBox124 = New System.Windows.Forms.TextBox()
        Me.TextBox125 = New System.Windows.Forms.TextBox()
        Me.TextBox126 = New System.Windows.Forms.TextBox()
        Me.TextBox127 = New System.Windows.Forms.TextBox()
        Me.TextBox128 = New System.Windows.Forms.TextBox()
        Me.TextBox129 = New System.Windows.Forms.TextBox()
        Me.TextBox130 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBox131 = New System.Windows.Forms.TextBox()
        Me.TextBox132 = New System.Windows.Forms.TextBox()
        Me.TextBox133 = New System.Windows.Forms.TextBox()
        Me.TextBox134 = New System.Windows.Forms.TextBox()
        Me.TextBox135 = New System.Windows.Forms.TextBox()
        Me.TextBox136 = New System.Windows.Forms.TextBox()
        Me.TextBox137 = New System.Windows.Forms.TextBox()
        Me.TextBox138 = New System.Windows.Forms.TextBox()
        Me.TextBox139 = New System.Windows.Forms.TextBox()
        Me.TextBox140 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TextBox141 = New System.Windows.Forms.TextBox()
        Me.TextBox142 = New System.Windows.Forms.TextBox()
        Me.TextBox143 = New System.Windows.Forms.TextBox()
        Me.TextBox144 = New System.Windows.Forms.TextBox()
        Me.TextBox145 = New System.Windows.Forms.TextBox()
        Me.TextBox146 = New System.Windows.Forms.TextBox()
        Me.TextBox147 = New System.Windows.Forms.TextBox()
        Me.TextBox148 = New System.Windows.Forms.TextBox()
        Me.TextBox149 = New System.Windows.Forms.TextBox()
        Me.TextBox150 = New System.Windows.Forms.TextBox()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelOp = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelCnt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelBar = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripPrgBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbDay = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbMonth = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbNen = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDenNo = New System.Windows.Forms.TextBox()
        Me.btnBackAll = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnNextAll = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.txtTrZei = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTrYaku = New System.Windows.Forms.TextBox()
        Me.txtTrShime = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTrName = New System.Windows.Forms.TextBox()
        Me.txtTrCode = New System.Windows.Forms.TextBox()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.TextBox33 = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.TextBox44 = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.TextBox49 = New System.Windows.Forms.TextBox()
        Me.TextBox50 = New System.Windows.Forms.TextBox()
        Me.TextBox51 = New System.Windows.Forms.TextBox()
        Me.TextBox52 = New System.Windows.Forms.TextBox()
        Me.TextBox53 = New System.Windows.Forms.TextBox()
        Me.TextBox54 = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.TextBox55 = New System.Windows.Forms.TextBox()
        Me.TextBox56 = New System.Windows.Forms.TextBox()
        Me.TextBox57 = New System.Windows.Forms.TextBox()
        Me.TextBox58 = New System.Windows.Forms.TextBox()
        Me.TextBox59 = New System.Windows.Forms.TextBox()
        Me.TextBox60 = New System.Windows.Forms.TextBox()
        Me.TextBox61 = New System.Windows.Forms.TextBox()
        Me.TextBox62 = New System.Windows.Forms.TextBox()
        Me.TextBox63 = New System.Windows.Forms.TextBox()
        Me.TextBox64 = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.TextBox65 = New System.Windows.Forms.TextBox()
        Me.TextBox66 = New System.Windows.Forms.TextBox()
        Me.TextBox67 = New System.Windows.Forms.TextBox()
        Me.TextBox68 = New System.Windows.Forms.TextBox()
        Me.TextBox69 = New System.Windows.Forms.TextBox()
        Me.TextBox70 = New System.Windows.Forms.TextBox()
        Me.TextBox151 = New System.Windows.Forms.TextBox()
        Me.TextBox152 = New System.Windows.Forms.TextBox()
        Me.TextBox153 = New System.Windows.Forms.TextBox()
        Me.TextBox154 = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.TextBox155 = New System.Windows.Forms.TextBox()
        Me.TextBox156 = New System.Windows.Forms.TextBox()
        Me.TextBox157 = New System.Windows.Forms.TextBox()
        Me.TextBox158 = New System.Windows.Forms.TextBox()
        Me.TextBox159 = New System.Windows.Forms.TextBox()
        Me.TextBox160 = New System.Windows.Forms.TextBox()
        Me.TextBox161 = New System.Windows.Forms.TextBox()
        Me.TextBox162 = New System.Windows.Forms.TextBox()
        Me.TextBox163 = New System.Windows.Forms.TextBox()
        Me.TextBox164 = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.TextBox165 = New System.Windows.Forms.TextBox()
        Me.TextBox166 = New System.Windows.Forms.TextBox()
        Me.TextBox167 = New System.Windows.Forms.TextBox()
        Me.TextBox168 = New System.Windows.Forms.TextBox()
        Me.TextBox169 = New System.Windows.Forms.TextBox()
        Me.TextBox170 = New System.Windows.Forms.TextBox()
        Me.TextBox171 = New System.Windows.Forms.TextBox()
        Me.TextBox172 = New System.Windows.Forms.TextBox()
        Me.TextBox173 = New System.Windows.Forms.TextBox()
        Me.TextBox174 = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.kubGp = New System.Windows.Forms.GroupBox()
        Me.opNebiki = New System.Windows.Forms.RadioButton()
        Me.opHen = New System.Windows.Forms.RadioButton()
        Me.opUri = New System.Windows.Forms.RadioButton()
        Me.chkTrSel = New System.Windows.Forms.CheckBox()
        Me.chkAllClr = New System.Windows.Forms.CheckBox()
        Me.TextBox596 = New System.Windows.Forms.TextBox()
        Me.TextBox595 = New System.Windows.Forms.TextBox()
        Me.TextBox594 = New System.Windows.Forms.TextBox()
        Me.TextBox593 = New System.Windows.Forms.TextBox()
        Me.TextBox587 = New System.Windows.Forms.TextBox()
        Me.TextBox586 = New System.Windows.Forms.TextBox()
        Me.TextBox597 = New System.Windows.Forms.TextBox()
        Me.TextBox585 = New System.Windows.Forms.TextBox()
        Me.TextBox584 = New System.Windows.Forms.TextBox()
        Me.TextBox583 = New System.Windows.Forms.TextBox()
        Me.TextBox577 = New System.Windows.Forms.TextBox()
        Me.TextBox576 = New System.Windows.Forms.TextBox()
        Me.TextBox575 = New System.Windows.Forms.TextBox()
        Me.TextBox574 = New System.Windows.Forms.TextBox()
        Me.TextBox573 = New System.Windows.Forms.TextBox()
        Me.TextBox567 = New System.Windows.Forms.TextBox()
        Me.TextBox566 = New System.Windows.Forms.TextBox()
        Me.TextBox565 = New System.Windows.Forms.TextBox()
        Me.TextBox564 = New System.Windows.Forms.TextBox()
        Me.TextBox563 = New System.Windows.Forms.TextBox()
        Me.TextBox557 = New System.Windows.Forms.TextBox()
        Me.TextBox556 = New System.Windows.Forms.TextBox()
        Me.TextBox555 = New System.Windows.Forms.TextBox()
        Me.TextBox554 = New System.Windows.Forms.TextBox()
        Me.TextBox553 = New System.Windows.Forms.TextBox()
        Me.TextBox547 = New System.Windows.Forms.TextBox()
        Me.TextBox546 = New System.Windows.Forms.TextBox()
        Me.TextBox545 = New System.Windows.Forms.TextBox()
        Me.TextBox544 = New System.Windows.Forms.TextBox()
        Me.TextBox543 = New System.Windows.Forms.TextBox()
        Me.Label187 = New System.Windows.Forms.Label()
        Me.Label186 = New System.Windows.Forms.Label()
        Me.Label185 = New System.Windows.Forms.Label()
        Me.Label184 = New System.Windows.Forms.Label()
        Me.Label183 = New System.Windows.Forms.Label()
        Me.TextBox537 = New System.Windows.Forms.TextBox()
        Me.TextBox536 = New System.Windows.Forms.TextBox()
        Me.TextBox535 = New System.Windows.Forms.TextBox()
        Me.TextBox534 = New System.Windows.Forms.TextBox()
        Me.TextBox533 = New System.Windows.Forms.TextBox()
        Me.Label182 = New System.Windows.Forms.Label()
        Me.Label196 = New System.Windows.Forms.Label()
        Me.Label195 = New System.Windows.Forms.Label()
        Me.Label194 = New System.Windows.Forms.Label()
        Me.TextBox538 = New System.Windows.Forms.TextBox()
        Me.Label193 = New System.Windows.Forms.Label()
        Me.TextBox539 = New System.Windows.Forms.TextBox()
        Me.Label192 = New System.Windows.Forms.Label()
        Me.TextBox540 = New System.Windows.Forms.TextBox()
        Me.Label191 = New System.Windows.Forms.Label()
        Me.TextBox541 = New System.Windows.Forms.TextBox()
        Me.TextBox548 = New System.Windows.Forms.TextBox()
        Me.Label207 = New System.Windows.Forms.Label()
        Me.TextBox542 = New System.Windows.Forms.TextBox()
        Me.syCode1 = New System.Windows.Forms.TextBox()
        Me.TextBox549 = New System.Windows.Forms.TextBox()
        Me.TextBox592 = New System.Windows.Forms.TextBox()
        Me.TextBox582 = New System.Windows.Forms.TextBox()
        Me.TextBox558 = New System.Windows.Forms.TextBox()
        Me.TextBox572 = New System.Windows.Forms.TextBox()
        Me.TextBox550 = New System.Windows.Forms.TextBox()
        Me.TextBox562 = New System.Windows.Forms.TextBox()
        Me.TextBox552 = New System.Windows.Forms.TextBox()
        Me.lbSyuG = New System.Windows.Forms.Label()
        Me.TextBox559 = New System.Windows.Forms.TextBox()
        Me.TextBox568 = New System.Windows.Forms.TextBox()
        Me.TextBox551 = New System.Windows.Forms.TextBox()
        Me.syCode2 = New System.Windows.Forms.TextBox()
        Me.TextBox591 = New System.Windows.Forms.TextBox()
        Me.TextBox581 = New System.Windows.Forms.TextBox()
        Me.TextBox571 = New System.Windows.Forms.TextBox()
        Me.TextBox560 = New System.Windows.Forms.TextBox()
        Me.TextBox578 = New System.Windows.Forms.TextBox()
        Me.TextBox561 = New System.Windows.Forms.TextBox()
        Me.Label202 = New System.Windows.Forms.Label()
        Me.TextBox569 = New System.Windows.Forms.TextBox()
        Me.Label205 = New System.Windows.Forms.Label()
        Me.syCode3 = New System.Windows.Forms.TextBox()
        Me.TextBox590 = New System.Windows.Forms.TextBox()
        Me.TextBox580 = New System.Windows.Forms.TextBox()
        Me.TextBox588 = New System.Windows.Forms.TextBox()
        Me.TextBox570 = New System.Windows.Forms.TextBox()
        Me.Label204 = New System.Windows.Forms.Label()
        Me.TextBox599 = New System.Windows.Forms.TextBox()
        Me.TextBox579 = New System.Windows.Forms.TextBox()
        Me.TextBox589 = New System.Windows.Forms.TextBox()
        Me.Label203 = New System.Windows.Forms.Label()
        Me.TextBox598 = New System.Windows.Forms.TextBox()
        Me.DenTab.SuspendLayout()
        Me.shiPage.SuspendLayout()
        Me.harPage.SuspendLayout()
        Me.harGp.SuspendLayout()
        Me.syuPage.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.kubGp.SuspendLayout()
        Me.SuspendLayout()
        '
        'DenTab
        '
        Me.DenTab.Controls.Add(Me.shiPage)
        Me.DenTab.Controls.Add(Me.harPage)
        Me.DenTab.Controls.Add(Me.syuPage)
        Me.DenTab.Location = New System.Drawing.Point(8, 116)
        Me.DenTab.Name = "DenTab"
        Me.DenTab.SelectedIndex = 0
        Me.DenTab.Size = New System.Drawing.Size(814, 318)
        Me.DenTab.TabIndex = 0
        Me.DenTab.TabStop = False
        '
        'shiPage
        '
        Me.shiPage.BackColor = System.Drawing.SystemColors.Control
        Me.shiPage.Controls.Add(Me.txt仕入金額端数)
        Me.shiPage.Controls.Add(Me.txt仕入税端数)
        Me.shiPage.Controls.Add(Me.txt仕入税率)
        Me.shiPage.Controls.Add(Me.Label112)
        Me.shiPage.Controls.Add(Me.shiTana10)
        Me.shiPage.Controls.Add(Me.shiTana9)
        Me.shiPage.Controls.Add(Me.shiTana8)
        Me.shiPage.Controls.Add(Me.shiTana7)
        Me.shiPage.Controls.Add(Me.shiTana6)
        Me.shiPage.Controls.Add(Me.shiTana5)
        Me.shiPage.Controls.Add(Me.shiTana4)
        Me.shiPage.Controls.Add(Me.shiTana3)
        Me.shiPage.Controls.Add(Me.shiTana2)
        Me.shiPage.Controls.Add(Me.shiTana1)
        Me.shiPage.Controls.Add(Me.Label95)
        Me.shiPage.Controls.Add(Me.shiBikoh)
        Me.shiPage.Controls.Add(Me.Label94)
        Me.shiPage.Controls.Add(Me.Label93)
        Me.shiPage.Controls.Add(Me.Label82)
        Me.shiPage.Controls.Add(Me.shiGkei)
        Me.shiPage.Controls.Add(Me.shiZei)
        Me.shiPage.Controls.Add(Me.shiSkei)
        Me.shiPage.Controls.Add(Me.shiZei10)
        Me.shiPage.Controls.Add(Me.shiZei9)
        Me.shiPage.Controls.Add(Me.shiZei8)
        Me.shiPage.Controls.Add(Me.shiZei7)
        Me.shiPage.Controls.Add(Me.shiZei6)
        Me.shiPage.Controls.Add(Me.shiZei5)
        Me.shiPage.Controls.Add(Me.shiZei4)
        Me.shiPage.Controls.Add(Me.shiZei3)
        Me.shiPage.Controls.Add(Me.shiZei2)
        Me.shiPage.Controls.Add(Me.shiKin10)
        Me.shiPage.Controls.Add(Me.shiKin9)
        Me.shiPage.Controls.Add(Me.shiKin8)
        Me.shiPage.Controls.Add(Me.shiKin7)
        Me.shiPage.Controls.Add(Me.shiKin6)
        Me.shiPage.Controls.Add(Me.shiKin5)
        Me.shiPage.Controls.Add(Me.shiKin4)
        Me.shiPage.Controls.Add(Me.shiKin3)
        Me.shiPage.Controls.Add(Me.shiKin2)
        Me.shiPage.Controls.Add(Me.shiTanka10)
        Me.shiPage.Controls.Add(Me.shiTanka9)
        Me.shiPage.Controls.Add(Me.shiTanka8)
        Me.shiPage.Controls.Add(Me.shiTanka7)
        Me.shiPage.Controls.Add(Me.shiTanka6)
        Me.shiPage.Controls.Add(Me.shiTanka5)
        Me.shiPage.Controls.Add(Me.shiTanka4)
        Me.shiPage.Controls.Add(Me.shiTanka3)
        Me.shiPage.Controls.Add(Me.shiTanka2)
        Me.shiPage.Controls.Add(Me.shiTan10)
        Me.shiPage.Controls.Add(Me.shiTan9)
        Me.shiPage.Controls.Add(Me.shiTan8)
        Me.shiPage.Controls.Add(Me.shiTan7)
        Me.shiPage.Controls.Add(Me.shiTan6)
        Me.shiPage.Controls.Add(Me.shiTan5)
        Me.shiPage.Controls.Add(Me.shiTan4)
        Me.shiPage.Controls.Add(Me.shiTan3)
        Me.shiPage.Controls.Add(Me.shiTan2)
        Me.shiPage.Controls.Add(Me.shiSu10)
        Me.shiPage.Controls.Add(Me.shiSu9)
        Me.shiPage.Controls.Add(Me.shiSu8)
        Me.shiPage.Controls.Add(Me.shiSu7)
        Me.shiPage.Controls.Add(Me.shiSu6)
        Me.shiPage.Controls.Add(Me.shiSu5)
        Me.shiPage.Controls.Add(Me.shiSu4)
        Me.shiPage.Controls.Add(Me.shiSu3)
        Me.shiPage.Controls.Add(Me.shiSu2)
        Me.shiPage.Controls.Add(Me.shiKikaku10)
        Me.shiPage.Controls.Add(Me.shiKikaku9)
        Me.shiPage.Controls.Add(Me.shiKikaku8)
        Me.shiPage.Controls.Add(Me.shiKikaku7)
        Me.shiPage.Controls.Add(Me.shiKikaku6)
        Me.shiPage.Controls.Add(Me.shiKikaku5)
        Me.shiPage.Controls.Add(Me.shiKikaku4)
        Me.shiPage.Controls.Add(Me.shiKikaku3)
        Me.shiPage.Controls.Add(Me.shiKikaku2)
        Me.shiPage.Controls.Add(Me.shiSyName10)
        Me.shiPage.Controls.Add(Me.shiSyName9)
        Me.shiPage.Controls.Add(Me.shiSyName8)
        Me.shiPage.Controls.Add(Me.shiSyName7)
        Me.shiPage.Controls.Add(Me.shiSyName6)
        Me.shiPage.Controls.Add(Me.shiSyName5)
        Me.shiPage.Controls.Add(Me.shiSyName4)
        Me.shiPage.Controls.Add(Me.shiSyName3)
        Me.shiPage.Controls.Add(Me.shiSyName2)
        Me.shiPage.Controls.Add(Me.shiSyCode10)
        Me.shiPage.Controls.Add(Me.shiSyCode9)
        Me.shiPage.Controls.Add(Me.shiSyCode8)
        Me.shiPage.Controls.Add(Me.shiSyCode7)
        Me.shiPage.Controls.Add(Me.shiSyCode6)
        Me.shiPage.Controls.Add(Me.shiSyCode5)
        Me.shiPage.Controls.Add(Me.shiSyCode4)
        Me.shiPage.Controls.Add(Me.shiSyCode3)
        Me.shiPage.Controls.Add(Me.shiSyCode2)
        Me.shiPage.Controls.Add(Me.shiZei1)
        Me.shiPage.Controls.Add(Me.shiKin1)
        Me.shiPage.Controls.Add(Me.shiTanka1)
        Me.shiPage.Controls.Add(Me.shiTan1)
        Me.shiPage.Controls.Add(Me.shiSu1)
        Me.shiPage.Controls.Add(Me.shiKikaku1)
        Me.shiPage.Controls.Add(Me.shiSyName1)
        Me.shiPage.Controls.Add(Me.shiSyCode1)
        Me.shiPage.Controls.Add(Me.lbShiGyo10)
        Me.shiPage.Controls.Add(Me.lbShiGyo9)
        Me.shiPage.Controls.Add(Me.lbShiGyo8)
        Me.shiPage.Controls.Add(Me.lbShiGyo7)
        Me.shiPage.Controls.Add(Me.lbShiGyo6)
        Me.shiPage.Controls.Add(Me.lbShiGyo5)
        Me.shiPage.Controls.Add(Me.lbShiGyo4)
        Me.shiPage.Controls.Add(Me.lbShiGyo3)
        Me.shiPage.Controls.Add(Me.lbShiGyo2)
        Me.shiPage.Controls.Add(Me.lbShiGyo1)
        Me.shiPage.Controls.Add(Me.Label81)
        Me.shiPage.Controls.Add(Me.Label80)
        Me.shiPage.Controls.Add(Me.Label79)
        Me.shiPage.Controls.Add(Me.Label78)
        Me.shiPage.Controls.Add(Me.Label77)
        Me.shiPage.Controls.Add(Me.Label76)
        Me.shiPage.Controls.Add(Me.Label75)
        Me.shiPage.Controls.Add(Me.Label74)
        Me.shiPage.Controls.Add(Me.Label73)
        Me.shiPage.Location = New System.Drawing.Point(4, 22)
        Me.shiPage.Name = "shiPage"
        Me.shiPage.Padding = New System.Windows.Forms.Padding(3)
        Me.shiPage.Size = New System.Drawing.Size(806, 292)
        Me.shiPage.TabIndex = 2
        Me.shiPage.Text = "仕入"
        '
        'txt仕入金額端数
        '
        Me.txt仕入金額端数.BackColor = System.Drawing.SystemColors.Control
        Me.txt仕入金額端数.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt仕入金額端数.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt仕入金額端数.ForeColor = System.Drawing.Color.Navy
        Me.txt仕入金額端数.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txt仕入金額端数.Location = New System.Drawing.Point(671, 268)
        Me.txt仕入金額端数.Name = "txt仕入金額端数"
        Me.txt仕入金額端数.ReadOnly = True
        Me.txt仕入金額端数.Size = New System.Drawing.Size(73, 11)
        Me.txt仕入金額端数.TabIndex = 212
        Me.txt仕入金額端数.TabStop = False
        Me.txt仕入金額端数.Text = "txt仕入金額端数"
        Me.txt仕入金額端数.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt仕入金額端数.Visible = False
        '
        'txt仕入税端数
        '
        Me.txt仕入税端数.BackColor = System.Drawing.SystemColors.Control
        Me.txt仕入税端数.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt仕入税端数.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt仕入税端数.ForeColor = System.Drawing.Color.Black
        Me.txt仕入税端数.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txt仕入税端数.Location = New System.Drawing.Point(671, 232)
        Me.txt仕入税端数.Name = "txt仕入税端数"
        Me.txt仕入税端数.ReadOnly = True
        Me.txt仕入税端数.Size = New System.Drawing.Size(71, 11)
        Me.txt仕入税端数.TabIndex = 211
        Me.txt仕入税端数.TabStop = False
        Me.txt仕入税端数.Text = "txt仕入税端数"
        Me.txt仕入税端数.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt仕入税端数.Visible = False
        '
        'txt仕入税率
        '
        Me.txt仕入税率.BackColor = System.Drawing.SystemColors.Control
        Me.txt仕入税率.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt仕入税率.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt仕入税率.ForeColor = System.Drawing.Color.Navy
        Me.txt仕入税率.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txt仕入税率.Location = New System.Drawing.Point(666, 251)
        Me.txt仕入税率.Name = "txt仕入税率"
        Me.txt仕入税率.ReadOnly = True
        Me.txt仕入税率.Size = New System.Drawing.Size(71, 11)
        Me.txt仕入税率.TabIndex = 209
        Me.txt仕入税率.TabStop = False
        Me.txt仕入税率.Text = "txt仕入税率"
        Me.txt仕入税率.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(693, 15)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(29, 12)
        Me.Label112.TabIndex = 208
        Me.Label112.Text = "棚番"
        Me.Label112.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shiTana10
        '
        Me.shiTana10.Location = New System.Drawing.Point(695, 209)
        Me.shiTana10.Name = "shiTana10"
        Me.shiTana10.ReadOnly = True
        Me.shiTana10.Size = New System.Drawing.Size(49, 19)
        Me.shiTana10.TabIndex = 207
        '
        'shiTana9
        '
        Me.shiTana9.Location = New System.Drawing.Point(695, 189)
        Me.shiTana9.Name = "shiTana9"
        Me.shiTana9.ReadOnly = True
        Me.shiTana9.Size = New System.Drawing.Size(49, 19)
        Me.shiTana9.TabIndex = 206
        '
        'shiTana8
        '
        Me.shiTana8.Location = New System.Drawing.Point(695, 169)
        Me.shiTana8.Name = "shiTana8"
        Me.shiTana8.ReadOnly = True
        Me.shiTana8.Size = New System.Drawing.Size(49, 19)
        Me.shiTana8.TabIndex = 205
        '
        'shiTana7
        '
        Me.shiTana7.Location = New System.Drawing.Point(695, 149)
        Me.shiTana7.Name = "shiTana7"
        Me.shiTana7.ReadOnly = True
        Me.shiTana7.Size = New System.Drawing.Size(49, 19)
        Me.shiTana7.TabIndex = 204
        '
        'shiTana6
        '
        Me.shiTana6.Location = New System.Drawing.Point(695, 129)
        Me.shiTana6.Name = "shiTana6"
        Me.shiTana6.ReadOnly = True
        Me.shiTana6.Size = New System.Drawing.Size(49, 19)
        Me.shiTana6.TabIndex = 203
        '
        'shiTana5
        '
        Me.shiTana5.Location = New System.Drawing.Point(695, 109)
        Me.shiTana5.Name = "shiTana5"
        Me.shiTana5.ReadOnly = True
        Me.shiTana5.Size = New System.Drawing.Size(49, 19)
        Me.shiTana5.TabIndex = 202
        '
        'shiTana4
        '
        Me.shiTana4.Location = New System.Drawing.Point(695, 89)
        Me.shiTana4.Name = "shiTana4"
        Me.shiTana4.ReadOnly = True
        Me.shiTana4.Size = New System.Drawing.Size(49, 19)
        Me.shiTana4.TabIndex = 201
        '
        'shiTana3
        '
        Me.shiTana3.Location = New System.Drawing.Point(695, 69)
        Me.shiTana3.Name = "shiTana3"
        Me.shiTana3.ReadOnly = True
        Me.shiTana3.Size = New System.Drawing.Size(49, 19)
        Me.shiTana3.TabIndex = 200
        '
        'shiTana2
        '
        Me.shiTana2.Location = New System.Drawing.Point(695, 49)
        Me.shiTana2.Name = "shiTana2"
        Me.shiTana2.ReadOnly = True
        Me.shiTana2.Size = New System.Drawing.Size(49, 19)
        Me.shiTana2.TabIndex = 199
        '
        'shiTana1
        '
        Me.shiTana1.Location = New System.Drawing.Point(695, 30)
        Me.shiTana1.Name = "shiTana1"
        Me.shiTana1.ReadOnly = True
        Me.shiTana1.Size = New System.Drawing.Size(49, 19)
        Me.shiTana1.TabIndex = 198
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(79, 247)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(29, 12)
        Me.Label95.TabIndex = 197
        Me.Label95.Text = "備考"
        '
        'shiBikoh
        '
        Me.shiBikoh.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiBikoh.Location = New System.Drawing.Point(114, 245)
        Me.shiBikoh.MaxLength = 30
        Me.shiBikoh.Name = "shiBikoh"
        Me.shiBikoh.Size = New System.Drawing.Size(322, 19)
        Me.shiBikoh.TabIndex = 64
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(563, 270)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(29, 12)
        Me.Label94.TabIndex = 195
        Me.Label94.Text = "合計"
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(551, 250)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(41, 12)
        Me.Label93.TabIndex = 194
        Me.Label93.Text = "消費税"
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(563, 231)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(29, 12)
        Me.Label82.TabIndex = 193
        Me.Label82.Text = "小計"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'shiGkei
        '
        Me.shiGkei.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.shiGkei.Location = New System.Drawing.Point(599, 267)
        Me.shiGkei.Name = "shiGkei"
        Me.shiGkei.ReadOnly = True
        Me.shiGkei.Size = New System.Drawing.Size(67, 19)
        Me.shiGkei.TabIndex = 192
        Me.shiGkei.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiZei
        '
        Me.shiZei.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.shiZei.Location = New System.Drawing.Point(599, 247)
        Me.shiZei.Name = "shiZei"
        Me.shiZei.ReadOnly = True
        Me.shiZei.Size = New System.Drawing.Size(67, 19)
        Me.shiZei.TabIndex = 191
        Me.shiZei.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSkei
        '
        Me.shiSkei.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.shiSkei.Location = New System.Drawing.Point(598, 228)
        Me.shiSkei.Name = "shiSkei"
        Me.shiSkei.ReadOnly = True
        Me.shiSkei.Size = New System.Drawing.Size(67, 19)
        Me.shiSkei.TabIndex = 190
        Me.shiSkei.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiZei10
        '
        Me.shiZei10.Location = New System.Drawing.Point(667, 209)
        Me.shiZei10.Name = "shiZei10"
        Me.shiZei10.ReadOnly = True
        Me.shiZei10.Size = New System.Drawing.Size(29, 19)
        Me.shiZei10.TabIndex = 189
        '
        'shiZei9
        '
        Me.shiZei9.Location = New System.Drawing.Point(666, 189)
        Me.shiZei9.Name = "shiZei9"
        Me.shiZei9.ReadOnly = True
        Me.shiZei9.Size = New System.Drawing.Size(29, 19)
        Me.shiZei9.TabIndex = 188
        '
        'shiZei8
        '
        Me.shiZei8.Location = New System.Drawing.Point(666, 169)
        Me.shiZei8.Name = "shiZei8"
        Me.shiZei8.ReadOnly = True
        Me.shiZei8.Size = New System.Drawing.Size(29, 19)
        Me.shiZei8.TabIndex = 187
        '
        'shiZei7
        '
        Me.shiZei7.Location = New System.Drawing.Point(666, 149)
        Me.shiZei7.Name = "shiZei7"
        Me.shiZei7.ReadOnly = True
        Me.shiZei7.Size = New System.Drawing.Size(29, 19)
        Me.shiZei7.TabIndex = 186
        '
        'shiZei6
        '
        Me.shiZei6.Location = New System.Drawing.Point(666, 129)
        Me.shiZei6.Name = "shiZei6"
        Me.shiZei6.ReadOnly = True
        Me.shiZei6.Size = New System.Drawing.Size(29, 19)
        Me.shiZei6.TabIndex = 185
        '
        'shiZei5
        '
        Me.shiZei5.Location = New System.Drawing.Point(666, 109)
        Me.shiZei5.Name = "shiZei5"
        Me.shiZei5.ReadOnly = True
        Me.shiZei5.Size = New System.Drawing.Size(29, 19)
        Me.shiZei5.TabIndex = 184
        '
        'shiZei4
        '
        Me.shiZei4.Location = New System.Drawing.Point(666, 89)
        Me.shiZei4.Name = "shiZei4"
        Me.shiZei4.ReadOnly = True
        Me.shiZei4.Size = New System.Drawing.Size(29, 19)
        Me.shiZei4.TabIndex = 183
        '
        'shiZei3
        '
        Me.shiZei3.Location = New System.Drawing.Point(666, 69)
        Me.shiZei3.Name = "shiZei3"
        Me.shiZei3.ReadOnly = True
        Me.shiZei3.Size = New System.Drawing.Size(29, 19)
        Me.shiZei3.TabIndex = 182
        '
        'shiZei2
        '
        Me.shiZei2.Location = New System.Drawing.Point(666, 49)
        Me.shiZei2.Name = "shiZei2"
        Me.shiZei2.ReadOnly = True
        Me.shiZei2.Size = New System.Drawing.Size(29, 19)
        Me.shiZei2.TabIndex = 181
        '
        'shiKin10
        '
        Me.shiKin10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.shiKin10.Location = New System.Drawing.Point(599, 209)
        Me.shiKin10.Name = "shiKin10"
        Me.shiKin10.Size = New System.Drawing.Size(67, 19)
        Me.shiKin10.TabIndex = 63
        Me.shiKin10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiKin9
        '
        Me.shiKin9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.shiKin9.Location = New System.Drawing.Point(599, 189)
        Me.shiKin9.Name = "shiKin9"
        Me.shiKin9.Size = New System.Drawing.Size(67, 19)
        Me.shiKin9.TabIndex = 57
        Me.shiKin9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiKin8
        '
        Me.shiKin8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.shiKin8.Location = New System.Drawing.Point(599, 169)
        Me.shiKin8.Name = "shiKin8"
        Me.shiKin8.Size = New System.Drawing.Size(67, 19)
        Me.shiKin8.TabIndex = 51
        Me.shiKin8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiKin7
        '
        Me.shiKin7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.shiKin7.Location = New System.Drawing.Point(599, 149)
        Me.shiKin7.Name = "shiKin7"
        Me.shiKin7.Size = New System.Drawing.Size(67, 19)
        Me.shiKin7.TabIndex = 45
        Me.shiKin7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiKin6
        '
        Me.shiKin6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.shiKin6.Location = New System.Drawing.Point(599, 129)
        Me.shiKin6.Name = "shiKin6"
        Me.shiKin6.Size = New System.Drawing.Size(67, 19)
        Me.shiKin6.TabIndex = 39
        Me.shiKin6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiKin5
        '
        Me.shiKin5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.shiKin5.Location = New System.Drawing.Point(599, 109)
        Me.shiKin5.Name = "shiKin5"
        Me.shiKin5.Size = New System.Drawing.Size(67, 19)
        Me.shiKin5.TabIndex = 33
        Me.shiKin5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiKin4
        '
        Me.shiKin4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.shiKin4.Location = New System.Drawing.Point(599, 89)
        Me.shiKin4.Name = "shiKin4"
        Me.shiKin4.Size = New System.Drawing.Size(67, 19)
        Me.shiKin4.TabIndex = 27
        Me.shiKin4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiKin3
        '
        Me.shiKin3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.shiKin3.Location = New System.Drawing.Point(599, 69)
        Me.shiKin3.Name = "shiKin3"
        Me.shiKin3.Size = New System.Drawing.Size(67, 19)
        Me.shiKin3.TabIndex = 21
        Me.shiKin3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiKin2
        '
        Me.shiKin2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.shiKin2.Location = New System.Drawing.Point(599, 49)
        Me.shiKin2.Name = "shiKin2"
        Me.shiKin2.Size = New System.Drawing.Size(67, 19)
        Me.shiKin2.TabIndex = 15
        Me.shiKin2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiTanka10
        '
        Me.shiTanka10.Location = New System.Drawing.Point(537, 209)
        Me.shiTanka10.Name = "shiTanka10"
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub
End Class
