<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTegINP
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
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.opKs = New System.Windows.Forms.RadioButton()
        Me.opMi = New System.Windows.Forms.RadioButton()
        Me.tgView = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDenNo = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblTkName = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTgDate = New System.Windows.Forms.TextBox()
        Me.chkKessai = New System.Windows.Forms.CheckBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(684, 25)
        Me.ToolStrip.TabIndex = 43
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.opKs)
        Me.GroupBox2.Controls.Add(Me.opMi)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox2.Location = New System.Drawing.Point(12, 28)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(187, 42)
        Me.GroupBox2.TabIndex = 45
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "表示選択"
        '
        'opKs
        '
        Me.opKs.AutoSize = True
        Me.opKs.ForeColor = System.Drawing.Color.Black
        Me.opKs.Location = New System.Drawing.Point(97, 18)
        Me.opKs.Name = "opKs"
        Me.opKs.Size = New System.Drawing.Size(47, 16)
        Me.opKs.TabIndex = 46
        Me.opKs.TabStop = True
        Me.opKs.Text = "決済"
        Me.opKs.UseVisualStyleBackColor = True
        '
        'opMi
        '
        Me.opMi.AutoSize = True
        Me.opMi.ForeColor = System.Drawing.Color.Black
        Me.opMi.Location = New System.Drawing.Point(21, 18)
        Me.opMi.Name = "opMi"
        Me.opMi.Size = New System.Drawing.Size(59, 16)
        Me.opMi.TabIndex = 0
        Me.opMi.TabStop = True
        Me.opMi.Text = "未決済"
        Me.opMi.UseVisualStyleBackColor = True
        '
        'tgView
        '
        Me.tgView.Location = New System.Drawing.Point(12, 80)
        Me.tgView.Name = "tgView"
        Me.tgView.Size = New System.Drawing.Size(659, 300)
        Me.tgView.TabIndex = 0
        Me.tgView.UseCompatibleStateImageBehavior = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblDenNo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblTkName)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtTgDate)
        Me.GroupBox1.Controls.Add(Me.chkKessai)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(12, 388)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(659, 50)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "手形期日入力"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.Text = "伝票No"
        '
        'lblDenNo
        '
        Me.lblDenNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDenNo.ForeColor = System.Drawing.Color.Black
        Me.lblDenNo.Location = New System.Drawing.Point(59, 18)
        Me.lblDenNo.Name = "lblDenNo"
        Me.lblDenNo.Size = New System.Drawing.Size(70, 19)
        Me.lblDenNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(141, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.Text = "取引先名"
        '
        'lblTkName
        '
        Me.lblTkName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTkName.ForeColor = System.Drawing.Color.Black
        Me.lblTkName.Location = New System.Drawing.Point(200, 18)
        Me.lblTkName.Name = "lblTkName"
        Me.lblTkName.Size = New System.Drawing.Size(180, 19)
        Me.lblTkName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(392, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.Text = "手形期日"
        '
        'txtTgDate
        '
        Me.txtTgDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTgDate.Location = New System.Drawing.Point(451, 18)
        Me.txtTgDate.MaxLength = 10
        Me.txtTgDate.Name = "txtTgDate"
        Me.txtTgDate.Size = New System.Drawing.Size(80, 19)
        Me.txtTgDate.TabIndex = 1
        '
        'chkKessai
        '
        Me.chkKessai.AutoSize = True
        Me.chkKessai.ForeColor = System.Drawing.Color.Black
        Me.chkKessai.Location = New System.Drawing.Point(549, 20)
        Me.chkKessai.Name = "chkKessai"
        Me.chkKessai.Size = New System.Drawing.Size(48, 16)
        Me.chkKessai.TabIndex = 2
        Me.chkKessai.Text = "決済"
        Me.chkKessai.UseVisualStyleBackColor = True
        '
        'frmTegINP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 448)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tgView)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ToolStrip)
        Me.MaximizeBox = False
        Me.Name = "frmTegINP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "手形期日入力"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents opKs As System.Windows.Forms.RadioButton
    Friend WithEvents opMi As System.Windows.Forms.RadioButton
    Friend WithEvents tgView As System.Windows.Forms.ListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDenNo As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTkName As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTgDate As System.Windows.Forms.TextBox
    Friend WithEvents chkKessai As System.Windows.Forms.CheckBox
End Class
