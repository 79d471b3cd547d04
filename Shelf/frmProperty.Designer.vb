<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmProperty
    Inherits System.Windows.Forms.Form

    'フォームは、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCap As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDbPath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCrDate As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTk As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSh As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSyu As System.Windows.Forms.TextBox
    Friend WithEvents txtNyu As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtTana As System.Windows.Forms.TextBox
    Friend WithEvents txtBk As System.Windows.Forms.TextBox
    Friend WithEvents txtBun As System.Windows.Forms.TextBox
    Friend WithEvents txtSy As System.Windows.Forms.TextBox
    Friend WithEvents linkErr As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkMsg As System.Windows.Forms.CheckBox
    Friend WithEvents chkSave As System.Windows.Forms.CheckBox
    Friend WithEvents chkMenu As System.Windows.Forms.CheckBox
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbBack As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbKensaku As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProperty))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.linkErr = New System.Windows.Forms.LinkLabel()
        Me.txtCrDate = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCap = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDbPath = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtSyu = New System.Windows.Forms.TextBox()
        Me.txtNyu = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTana = New System.Windows.Forms.TextBox()
        Me.txtBk = New System.Windows.Forms.TextBox()
        Me.txtBun = New System.Windows.Forms.TextBox()
        Me.txtSy = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTk = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSh = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkMenu = New System.Windows.Forms.CheckBox()
        Me.chkSave = New System.Windows.Forms.CheckBox()
        Me.chkMsg = New System.Windows.Forms.CheckBox()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbKensaku = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbBack = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.linkErr)
        Me.GroupBox1.Controls.Add(Me.txtCrDate)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtCap)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDbPath)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(271, 98)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "データベース"
        '
        'linkErr
        '
        Me.linkErr.AutoSize = True
        Me.linkErr.Location = New System.Drawing.Point(193, 73)
        Me.linkErr.Name = "linkErr"
        Me.linkErr.Size = New System.Drawing.Size(56, 12)
        Me.linkErr.TabIndex = 4
        Me.linkErr.TabStop = True
        Me.linkErr.Text = "エラー表示"
        '
        'txtCrDate
        '
        Me.txtCrDate.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCrDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCrDate.Location = New System.Drawing.Point(46, 73)
        Me.txtCrDate.Name = "txtCrDate"
        Me.txtCrDate.Size = New System.Drawing.Size(119, 12)
        Me.txtCrDate.TabIndex = 3
        Me.txtCrDate.TabStop = False
        Me.txtCrDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "作成日"
        '
        'txtCap
        '
        Me.txtCap.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCap.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCap.Location = New System.Drawing.Point(46, 46)
        Me.txtCap.Name = "txtCap"
        Me.txtCap.Size = New System.Drawing.Size(119, 12)
        Me.txtCap.TabIndex = 2
        Me.txtCap.TabStop = False
        Me.txtCap.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "サイズ"
        '
        'txtDbPath
        '
        Me.txtDbPath.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtDbPath.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDbPath.Location = New System.Drawing.Point(46, 23)
        Me.txtDbPath.Name = "txtDbPath"
        Me.txtDbPath.Size = New System.Drawing.Size(219, 12)
        Me.txtDbPath.TabIndex = 1
        Me.txtDbPath.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "場所"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtSyu)
        Me.GroupBox2.Controls.Add(Me.txtNyu)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtTana)
        Me.GroupBox2.Controls.Add(Me.txtBk)
        Me.GroupBox2.Controls.Add(Me.txtBun)
        Me.GroupBox2.Controls.Add(Me.txtSy)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtTk)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtSh)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 119)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(270, 156)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "登録情報"
        '
        'txtSyu
        '
        Me.txtSyu.BackColor = System.Drawing.SystemColors.Control
        Me.txtSyu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSyu.Location = New System.Drawing.Point(195, 118)
        Me.txtSyu.Name = "txtSyu"
        Me.txtSyu.Size = New System.Drawing.Size(54, 12)
        Me.txtSyu.TabIndex = 18
        Me.txtSyu.TabStop = False
        Me.txtSyu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNyu
        '
        Me.txtNyu.BackColor = System.Drawing.SystemColors.Control
        Me.txtNyu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNyu.Location = New System.Drawing.Point(71, 118)
        Me.txtNyu.Name = "txtNyu"
        Me.txtNyu.Size = New System.Drawing.Size(58, 12)
        Me.txtNyu.TabIndex = 17
        Me.txtNyu.TabStop = False
        Me.txtNyu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(144, 118)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "出庫"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(24, 118)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "入庫"
        '
        'txtTana
        '
        Me.txtTana.BackColor = System.Drawing.SystemColors.Control
        Me.txtTana.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTana.Location = New System.Drawing.Point(195, 89)
        Me.txtTana.Name = "txtTana"
        Me.txtTana.Size = New System.Drawing.Size(54, 12)
        Me.txtTana.TabIndex = 14
        Me.txtTana.TabStop = False
        Me.txtTana.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBk
        '
        Me.txtBk.BackColor = System.Drawing.SystemColors.Control
        Me.txtBk.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBk.Location = New System.Drawing.Point(71, 89)
        Me.txtBk.Name = "txtBk"
        Me.txtBk.Size = New System.Drawing.Size(58, 12)
        Me.txtBk.TabIndex = 13
        Me.txtBk.TabStop = False
        Me.txtBk.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBun
        '
        Me.txtBun.BackColor = System.Drawing.SystemColors.Control
        Me.txtBun.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBun.Location = New System.Drawing.Point(191, 57)
        Me.txtBun.Name = "txtBun"
        Me.txtBun.Size = New System.Drawing.Size(58, 12)
        Me.txtBun.TabIndex = 12
        Me.txtBun.TabStop = False
        Me.txtBun.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSy
        '
        Me.txtSy.BackColor = System.Drawing.SystemColors.Control
        Me.txtSy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSy.Location = New System.Drawing.Point(71, 57)
        Me.txtSy.Name = "txtSy"
        Me.txtSy.Size = New System.Drawing.Size(58, 12)
        Me.txtSy.TabIndex = 11
        Me.txtSy.TabStop = False
        Me.txtSy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(144, 89)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "棚番"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 89)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "備考"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(144, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "分類"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "商品"
        '
        'txtTk
        '
        Me.txtTk.BackColor = System.Drawing.SystemColors.Control
        Me.txtTk.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTk.Location = New System.Drawing.Point(191, 26)
        Me.txtTk.Name = "txtTk"
        Me.txtTk.Size = New System.Drawing.Size(58, 12)
        Me.txtTk.TabIndex = 6
        Me.txtTk.TabStop = False
        Me.txtTk.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(144, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "出庫先"
        '
        'txtSh
        '
        Me.txtSh.BackColor = System.Drawing.SystemColors.Control
        Me.txtSh.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSh.Location = New System.Drawing.Point(71, 26)
        Me.txtSh.Name = "txtSh"
        Me.txtSh.Size = New System.Drawing.Size(58, 12)
        Me.txtSh.TabIndex = 4
        Me.txtSh.TabStop = False
        Me.txtSh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "仕入先"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.cmbBack)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.cmbKensaku)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.chkMenu)
        Me.GroupBox3.Controls.Add(Me.chkSave)
        Me.GroupBox3.Controls.Add(Me.chkMsg)
        Me.GroupBox3.Location = New System.Drawing.Point(282, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(271, 153)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "動作環境設定"
        '
        'chkMenu
        '
        Me.chkMenu.AutoSize = True
        Me.chkMenu.Location = New System.Drawing.Point(21, 66)
        Me.chkMenu.Name = "chkMenu"
        Me.chkMenu.Size = New System.Drawing.Size(163, 16)
        Me.chkMenu.TabIndex = 3
        Me.chkMenu.Text = "起動時業務NAVIを表示する"
        Me.chkMenu.UseVisualStyleBackColor = True
        '
        'chkSave
        '
        Me.chkSave.AutoSize = True
        Me.chkSave.Location = New System.Drawing.Point(21, 44)
        Me.chkSave.Name = "chkSave"
        Me.chkSave.Size = New System.Drawing.Size(209, 16)
        Me.chkSave.TabIndex = 2
        Me.chkSave.Text = "Escキー押下時直接書込みを行わない"
        Me.chkSave.UseVisualStyleBackColor = True
        '
        'chkMsg
        '
        Me.chkMsg.AutoSize = True
        Me.chkMsg.Location = New System.Drawing.Point(21, 22)
        Me.chkMsg.Name = "chkMsg"
        Me.chkMsg.Size = New System.Drawing.Size(218, 16)
        Me.chkMsg.TabIndex = 0
        Me.chkMsg.Text = "伝票書込み時確認メツセージを表示する"
        Me.chkMsg.UseVisualStyleBackColor = True
        '
        'btnEnd
        '
        Me.btnEnd.Location = New System.Drawing.Point(303, 183)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(144, 37)
        Me.btnEnd.TabIndex = 5
        Me.btnEnd.Text = "閉じる"
        Me.btnEnd.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(19, 90)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(65, 12)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "商品検索時"
        '
        'cmbKensaku
        '
        Me.cmbKensaku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKensaku.FormattingEnabled = True
        Me.cmbKensaku.Location = New System.Drawing.Point(90, 87)
        Me.cmbKensaku.Name = "cmbKensaku"
        Me.cmbKensaku.Size = New System.Drawing.Size(77, 20)
        Me.cmbKensaku.TabIndex = 7
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(173, 90)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(49, 12)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "タブを開く"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(19, 116)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(65, 12)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "伝票入力後"
        '
        'cmbBack
        '
        Me.cmbBack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBack.FormattingEnabled = True
        Me.cmbBack.Location = New System.Drawing.Point(90, 113)
        Me.cmbBack.Name = "cmbBack"
        Me.cmbBack.Size = New System.Drawing.Size(77, 20)
        Me.cmbBack.TabIndex = 8
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(173, 116)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(35, 12)
        Me.Label18.TabIndex = 9
        Me.Label18.Text = "に戻る"
        '
        'frmProperty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(563, 286)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProperty"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Shelfのプロパティ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
