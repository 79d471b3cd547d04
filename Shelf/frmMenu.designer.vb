<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenu))
        Me.btnInpDen = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnPick = New System.Windows.Forms.Button
        Me.btnShiNp = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnShiharai = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnShSyohin = New System.Windows.Forms.Button
        Me.btnShMoto = New System.Windows.Forms.Button
        Me.btnKaikake = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnTgPrt = New System.Windows.Forms.Button
        Me.btnTgInp = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.btnTana = New System.Windows.Forms.Button
        Me.btnZaikoMei = New System.Windows.Forms.Button
        Me.btnZaiko = New System.Windows.Forms.Button
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.btnMT10 = New System.Windows.Forms.Button
        Me.btnMT30 = New System.Windows.Forms.Button
        Me.btnMTBANK = New System.Windows.Forms.Button
        Me.btnMT49 = New System.Windows.Forms.Button
        Me.btnMT48 = New System.Windows.Forms.Button
        Me.btnMT42 = New System.Windows.Forms.Button
        Me.btnMT40 = New System.Windows.Forms.Button
        Me.btnMT00 = New System.Windows.Forms.Button
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnImpTk = New System.Windows.Forms.Button
        Me.btnImpSy = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnInpDen
        '
        Me.btnInpDen.Location = New System.Drawing.Point(27, 23)
        Me.btnInpDen.Name = "btnInpDen"
        Me.btnInpDen.Size = New System.Drawing.Size(107, 29)
        Me.btnInpDen.TabIndex = 0
        Me.btnInpDen.Text = "伝票作成"
        Me.btnInpDen.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnPick)
        Me.GroupBox1.Controls.Add(Me.btnShiNp)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 69)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(148, 95)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "日報処理"
        '
        'btnPick
        '
        Me.btnPick.Location = New System.Drawing.Point(15, 53)
        Me.btnPick.Name = "btnPick"
        Me.btnPick.Size = New System.Drawing.Size(107, 29)
        Me.btnPick.TabIndex = 4
        Me.btnPick.Text = "出荷指示書"
        Me.btnPick.UseVisualStyleBackColor = True
        '
        'btnShiNp
        '
        Me.btnShiNp.Location = New System.Drawing.Point(15, 18)
        Me.btnShiNp.Name = "btnShiNp"
        Me.btnShiNp.Size = New System.Drawing.Size(107, 29)
        Me.btnShiNp.TabIndex = 3
        Me.btnShiNp.Text = "仕入日報作成"
        Me.btnShiNp.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnShiharai)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 170)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(148, 66)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "締日処理"
        '
        'btnShiharai
        '
        Me.btnShiharai.Location = New System.Drawing.Point(15, 22)
        Me.btnShiharai.Name = "btnShiharai"
        Me.btnShiharai.Size = New System.Drawing.Size(107, 29)
        Me.btnShiharai.TabIndex = 3
        Me.btnShiharai.Text = "支払予定表作成"
        Me.btnShiharai.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnShSyohin)
        Me.GroupBox4.Controls.Add(Me.btnShMoto)
        Me.GroupBox4.Controls.Add(Me.btnKaikake)
        Me.GroupBox4.Location = New System.Drawing.Point(166, 69)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(148, 134)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "仕入管理"
        '
        'btnShSyohin
        '
        Me.btnShSyohin.Location = New System.Drawing.Point(18, 88)
        Me.btnShSyohin.Name = "btnShSyohin"
        Me.btnShSyohin.Size = New System.Drawing.Size(107, 29)
        Me.btnShSyohin.TabIndex = 4
        Me.btnShSyohin.Text = "商品管理表作成"
        Me.btnShSyohin.UseVisualStyleBackColor = True
        '
        'btnShMoto
        '
        Me.btnShMoto.Location = New System.Drawing.Point(18, 53)
        Me.btnShMoto.Name = "btnShMoto"
        Me.btnShMoto.Size = New System.Drawing.Size(107, 29)
        Me.btnShMoto.TabIndex = 3
        Me.btnShMoto.Text = "仕入先元帳作成"
        Me.btnShMoto.UseVisualStyleBackColor = True
        '
        'btnKaikake
        '
        Me.btnKaikake.Location = New System.Drawing.Point(18, 18)
        Me.btnKaikake.Name = "btnKaikake"
        Me.btnKaikake.Size = New System.Drawing.Size(107, 29)
        Me.btnKaikake.TabIndex = 2
        Me.btnKaikake.Text = "買掛管理表作成"
        Me.btnKaikake.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnTgPrt)
        Me.GroupBox5.Controls.Add(Me.btnTgInp)
        Me.GroupBox5.Location = New System.Drawing.Point(166, 209)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(148, 95)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "手形管理"
        '
        'btnTgPrt
        '
        Me.btnTgPrt.Location = New System.Drawing.Point(18, 53)
        Me.btnTgPrt.Name = "btnTgPrt"
        Me.btnTgPrt.Size = New System.Drawing.Size(107, 29)
        Me.btnTgPrt.TabIndex = 3
        Me.btnTgPrt.Text = "手形一覧表作成"
        Me.btnTgPrt.UseVisualStyleBackColor = True
        '
        'btnTgInp
        '
        Me.btnTgInp.Location = New System.Drawing.Point(18, 18)
        Me.btnTgInp.Name = "btnTgInp"
        Me.btnTgInp.Size = New System.Drawing.Size(107, 29)
        Me.btnTgInp.TabIndex = 2
        Me.btnTgInp.Text = "手形期日入力"
        Me.btnTgInp.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.btnTana)
        Me.GroupBox7.Controls.Add(Me.btnZaikoMei)
        Me.GroupBox7.Controls.Add(Me.btnZaiko)
        Me.GroupBox7.Location = New System.Drawing.Point(320, 69)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(148, 134)
        Me.GroupBox7.TabIndex = 7
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "在庫管理"
        '
        'btnTana
        '
        Me.btnTana.Location = New System.Drawing.Point(18, 18)
        Me.btnTana.Name = "btnTana"
        Me.btnTana.Size = New System.Drawing.Size(107, 29)
        Me.btnTana.TabIndex = 4
        Me.btnTana.Text = "棚卸処理"
        Me.btnTana.UseVisualStyleBackColor = True
        '
        'btnZaikoMei
        '
        Me.btnZaikoMei.Location = New System.Drawing.Point(18, 88)
        Me.btnZaikoMei.Name = "btnZaikoMei"
        Me.btnZaikoMei.Size = New System.Drawing.Size(107, 29)
        Me.btnZaikoMei.TabIndex = 3
        Me.btnZaikoMei.Text = "入出庫台帳作成"
        Me.btnZaikoMei.UseVisualStyleBackColor = True
        '
        'btnZaiko
        '
        Me.btnZaiko.Location = New System.Drawing.Point(18, 53)
        Me.btnZaiko.Name = "btnZaiko"
        Me.btnZaiko.Size = New System.Drawing.Size(107, 29)
        Me.btnZaiko.TabIndex = 2
        Me.btnZaiko.Text = "在庫管理表作成"
        Me.btnZaiko.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.btnMT10)
        Me.GroupBox8.Controls.Add(Me.btnMT30)
        Me.GroupBox8.Controls.Add(Me.btnMTBANK)
        Me.GroupBox8.Controls.Add(Me.btnMT49)
        Me.GroupBox8.Controls.Add(Me.btnMT48)
        Me.GroupBox8.Controls.Add(Me.btnMT42)
        Me.GroupBox8.Controls.Add(Me.btnMT40)
        Me.GroupBox8.Controls.Add(Me.btnMT00)
        Me.GroupBox8.Location = New System.Drawing.Point(477, 69)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(148, 301)
        Me.GroupBox8.TabIndex = 8
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "台帳管理"
        '
        'btnMT10
        '
        Me.btnMT10.Location = New System.Drawing.Point(18, 193)
        Me.btnMT10.Name = "btnMT10"
        Me.btnMT10.Size = New System.Drawing.Size(107, 29)
        Me.btnMT10.TabIndex = 7
        Me.btnMT10.Text = "取引先設定"
        Me.btnMT10.UseVisualStyleBackColor = True
        '
        'btnMT30
        '
        Me.btnMT30.Location = New System.Drawing.Point(18, 158)
        Me.btnMT30.Name = "btnMT30"
        Me.btnMT30.Size = New System.Drawing.Size(107, 29)
        Me.btnMT30.TabIndex = 6
        Me.btnMT30.Text = "商品設定"
        Me.btnMT30.UseVisualStyleBackColor = True
        '
        'btnMTBANK
        '
        Me.btnMTBANK.Location = New System.Drawing.Point(18, 263)
        Me.btnMTBANK.Name = "btnMTBANK"
        Me.btnMTBANK.Size = New System.Drawing.Size(107, 29)
        Me.btnMTBANK.TabIndex = 4
        Me.btnMTBANK.Text = "銀行設定"
        Me.btnMTBANK.UseVisualStyleBackColor = True
        '
        'btnMT49
        '
        Me.btnMT49.Location = New System.Drawing.Point(18, 123)
        Me.btnMT49.Name = "btnMT49"
        Me.btnMT49.Size = New System.Drawing.Size(107, 29)
        Me.btnMT49.TabIndex = 4
        Me.btnMT49.Text = "棚番設定"
        Me.btnMT49.UseVisualStyleBackColor = True
        '
        'btnMT48
        '
        Me.btnMT48.Location = New System.Drawing.Point(18, 228)
        Me.btnMT48.Name = "btnMT48"
        Me.btnMT48.Size = New System.Drawing.Size(107, 29)
        Me.btnMT48.TabIndex = 4
        Me.btnMT48.Text = "備考設定"
        Me.btnMT48.UseVisualStyleBackColor = True
        '
        'btnMT42
        '
        Me.btnMT42.Location = New System.Drawing.Point(18, 88)
        Me.btnMT42.Name = "btnMT42"
        Me.btnMT42.Size = New System.Drawing.Size(107, 29)
        Me.btnMT42.TabIndex = 5
        Me.btnMT42.Text = "締日設定"
        Me.btnMT42.UseVisualStyleBackColor = True
        '
        'btnMT40
        '
        Me.btnMT40.Location = New System.Drawing.Point(18, 53)
        Me.btnMT40.Name = "btnMT40"
        Me.btnMT40.Size = New System.Drawing.Size(107, 29)
        Me.btnMT40.TabIndex = 3
        Me.btnMT40.Text = "分類設定"
        Me.btnMT40.UseVisualStyleBackColor = True
        '
        'btnMT00
        '
        Me.btnMT00.Location = New System.Drawing.Point(18, 18)
        Me.btnMT00.Name = "btnMT00"
        Me.btnMT00.Size = New System.Drawing.Size(107, 29)
        Me.btnMT00.TabIndex = 2
        Me.btnMT00.Text = "基本設定"
        Me.btnMT00.UseVisualStyleBackColor = True
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 375)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(637, 23)
        Me.StatusStrip.TabIndex = 9
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(136, 18)
        Me.ToolStripStatusLabel.Text = "ToolStripStatusLabel1"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnImpTk)
        Me.GroupBox6.Controls.Add(Me.btnImpSy)
        Me.GroupBox6.Location = New System.Drawing.Point(320, 5)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(302, 58)
        Me.GroupBox6.TabIndex = 10
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "台帳インポート"
        '
        'btnImpTk
        '
        Me.btnImpTk.Location = New System.Drawing.Point(154, 18)
        Me.btnImpTk.Name = "btnImpTk"
        Me.btnImpTk.Size = New System.Drawing.Size(107, 29)
        Me.btnImpTk.TabIndex = 4
        Me.btnImpTk.Text = "取引先インポート"
        Me.btnImpTk.UseVisualStyleBackColor = True
        '
        'btnImpSy
        '
        Me.btnImpSy.Location = New System.Drawing.Point(41, 18)
        Me.btnImpSy.Name = "btnImpSy"
        Me.btnImpSy.Size = New System.Drawing.Size(107, 29)
        Me.btnImpSy.TabIndex = 3
        Me.btnImpSy.Text = "商品インポート"
        Me.btnImpSy.UseVisualStyleBackColor = True
        '
        'frmMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(637, 398)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnInpDen)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMenu"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnInpDen As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnShiNp As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnShiharai As System.Windows.Forms.Button
    Friend WithEvents btnPick As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnShSyohin As System.Windows.Forms.Button
    Friend WithEvents btnShMoto As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnTgPrt As System.Windows.Forms.Button
    Friend WithEvents btnTgInp As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents btnTana As System.Windows.Forms.Button
    Friend WithEvents btnZaikoMei As System.Windows.Forms.Button
    Friend WithEvents btnZaiko As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents btnMTBANK As System.Windows.Forms.Button
    Friend WithEvents btnMT49 As System.Windows.Forms.Button
    Friend WithEvents btnMT48 As System.Windows.Forms.Button
    Friend WithEvents btnMT42 As System.Windows.Forms.Button
    Friend WithEvents btnMT40 As System.Windows.Forms.Button
    Friend WithEvents btnMT00 As System.Windows.Forms.Button
    Friend WithEvents btnMT10 As System.Windows.Forms.Button
    Friend WithEvents btnMT30 As System.Windows.Forms.Button
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btnKaikake As System.Windows.Forms.Button
    Friend WithEvents btnImpTk As System.Windows.Forms.Button
    Friend WithEvents btnImpSy As System.Windows.Forms.Button

End Class
