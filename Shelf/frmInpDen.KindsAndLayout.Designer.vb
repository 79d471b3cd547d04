Partial Class frmInpDen
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'Label67
        '
        Me.Label67.Text = " 5"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(6, 96)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(15, 12)
        Me.Label68.TabIndex = 14
        Me.Label68.Text = " 4"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(6, 76)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(15, 12)
        Me.Label69.TabIndex = 13
        Me.Label69.Text = " 3"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(6, 56)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(15, 12)
        Me.Label70.TabIndex = 12
        Me.Label70.Text = " 2"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(6, 37)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(15, 12)
        Me.Label71.TabIndex = 11
        Me.Label71.Text = " 1"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(58, 15)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(56, 12)
        Me.Label72.TabIndex = 10
        Me.Label72.Text = "商品コード"
        '
        'TextBox165
        '
        Me.TextBox165.Location = New System.Drawing.Point(25, 209)
        Me.TextBox165.Name = "TextBox165"
        Me.TextBox165.Size = New System.Drawing.Size(89, 19)
        Me.TextBox165.TabIndex = 58
        Me.TextBox165.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox166
        '
        Me.TextBox166.Location = New System.Drawing.Point(25, 189)
        Me.TextBox166.Name = "TextBox166"
        Me.TextBox166.Size = New System.Drawing.Size(89, 19)
        Me.TextBox166.TabIndex = 52
        Me.TextBox166.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox167
        '
        Me.TextBox167.Location = New System.Drawing.Point(25, 169)
        Me.TextBox167.Name = "TextBox167"
        Me.TextBox167.Size = New System.Drawing.Size(89, 19)
        Me.TextBox167.TabIndex = 46
        Me.TextBox167.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox168
        '
        Me.TextBox168.Location = New System.Drawing.Point(25, 149)
        Me.TextBox168.Name = "TextBox168"
        Me.TextBox168.Size = New System.Drawing.Size(89, 19)
        Me.TextBox168.TabIndex = 40
        Me.TextBox168.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox169
        '
        Me.TextBox169.Location = New System.Drawing.Point(25, 129)
        Me.TextBox169.Name = "TextBox169"
        Me.TextBox169.Size = New System.Drawing.Size(89, 19)
        Me.TextBox169.TabIndex = 34
        Me.TextBox169.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox170
        '
        Me.TextBox170.Location = New System.Drawing.Point(25, 109)
        Me.TextBox170.Name = "TextBox170"
        Me.TextBox170.Size = New System.Drawing.Size(89, 19)
        Me.TextBox170.TabIndex = 28
        Me.TextBox170.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox171
        '
        Me.TextBox171.Location = New System.Drawing.Point(25, 89)
        Me.TextBox171.Name = "TextBox171"
        Me.TextBox171.Size = New System.Drawing.Size(89, 19)
        Me.TextBox171.TabIndex = 22
        Me.TextBox171.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox172
        '
        Me.TextBox172.Location = New System.Drawing.Point(25, 69)
        Me.TextBox172.Name = "TextBox172"
        Me.TextBox172.Size = New System.Drawing.Size(89, 19)
        Me.TextBox172.TabIndex = 16
        Me.TextBox172.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox173
        '
        Me.TextBox173.Location = New System.Drawing.Point(25, 49)
        Me.TextBox173.Name = "TextBox173"
        Me.TextBox173.Size = New System.Drawing.Size(89, 19)
        Me.TextBox173.TabIndex = 10
        Me.TextBox173.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox174
        '
        Me.TextBox174.Location = New System.Drawing.Point(25, 30)
        Me.TextBox174.Name = "TextBox174"
        Me.TextBox174.Size = New System.Drawing.Size(89, 19)
        Me.TextBox174.TabIndex = 4
        Me.TextBox174.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(6, 37)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(15, 12)
        Me.Label83.TabIndex = 100
        Me.Label83.Text = " 1"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(715, 15)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(17, 12)
        Me.Label84.TabIndex = 99
        Me.Label84.Text = "税"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(680, 15)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(29, 12)
        Me.Label85.TabIndex = 78
        Me.Label85.Text = "金額"
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(553, 15)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(29, 12)
        Me.Label86.TabIndex = 77
        Me.Label86.Text = "単価"
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(490, 15)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(29, 12)
        Me.Label87.TabIndex = 66
        Me.Label87.Text = "単位"
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(455, 15)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(29, 12)
        Me.Label88.TabIndex = 55
        Me.Label88.Text = "数量"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(329, 15)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(29, 12)
        Me.Label89.TabIndex = 47
        Me.Label89.Text = "規格"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(120, 15)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(41, 12)
        Me.Label90.TabIndex = 46
        Me.Label90.Text = "商品名"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(58, 15)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(56, 12)
        Me.Label91.TabIndex = 45
        Me.Label91.Text = "商品コード"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(6, 15)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(17, 12)
        Me.Label92.TabIndex = 44
        Me.Label92.Text = "行"
        '
        'kubGp
        '
        Me.kubGp.Controls.Add(Me.opNebiki)
        Me.kubGp.Controls.Add(Me.opHen)
        Me.kubGp.Controls.Add(Me.opUri)
        Me.kubGp.ForeColor = System.Drawing.Color.Navy
        Me.kubGp.Location = New System.Drawing.Point(619, 53)
        Me.kubGp.Name = "kubGp"
        Me.kubGp.Size = New System.Drawing.Size(185, 57)
        Me.kubGp.TabIndex = 20
        Me.kubGp.TabStop = False
        Me.kubGp.Text = "取引区分"
        '
        'opNebiki
        '
        Me.opNebiki.AutoSize = True
        Me.opNebiki.ForeColor = System.Drawing.Color.Black
        Me.opNebiki.Location = New System.Drawing.Point(124, 24)
        Me.opNebiki.Name = "opNebiki"
        Me.opNebiki.Size = New System.Drawing.Size(47, 16)
        Me.opNebiki.TabIndex = 2
        Me.opNebiki.TabStop = True
        Me.opNebiki.Text = "値引"
        Me.opNebiki.UseVisualStyleBackColor = True
        '
        'opHen
        '
        Me.opHen.AutoSize = True
        Me.opHen.ForeColor = System.Drawing.Color.Black
        Me.opHen.Location = New System.Drawing.Point(68, 24)
        Me.opHen.Name = "opHen"
        Me.opHen.Size = New System.Drawing.Size(47, 16)
        Me.opHen.TabIndex = 1
        Me.opHen.TabStop = True
        Me.opHen.Text = "返品"
        Me.opHen.UseVisualStyleBackColor = True
        '
        'opUri
        '
        Me.opUri.AutoSize = True
        Me.opUri.ForeColor = System.Drawing.Color.Black
        Me.opUri.Location = New System.Drawing.Point(9, 24)
        Me.opUri.Name = "opUri"
        Me.opUri.Size = New System.Drawing.Size(47, 16)
        Me.opUri.TabIndex = 0
        Me.opUri.TabStop = True
        Me.opUri.Text = "仕入"
        Me.opUri.UseVisualStyleBackColor = True
        '
        'chkTrSel
        '
        Me.chkTrSel.AutoSize = True
        Me.chkTrSel.Location = New System.Drawing.Point(16, 472)
        Me.chkTrSel.Name = "chkTrSel"
        Me.chkTrSel.Size = New System.Drawing.Size(128, 16)
        Me.chkTrSel.TabIndex = 21
        Me.chkTrSel.TabStop = False
        Me.chkTrSel.Text = "現在の取引先で検索"
        Me.chkTrSel.UseVisualStyleBackColor = True
        '
        'chkAllClr
        '
        Me.chkAllClr.AutoSize = True
        Me.chkAllClr.Location = New System.Drawing.Point(691, 446)
        Me.chkAllClr.Name = "chkAllClr"
        Me.chkAllClr.Size = New System.Drawing.Size(69, 16)
        Me.chkAllClr.TabIndex = 26
        Me.chkAllClr.Text = "全てクリア"
        Me.chkAllClr.UseVisualStyleBackColor = True
        '
        'TextBox596
        '
        Me.TextBox596.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox596.Location = New System.Drawing.Point(561, 190)
        Me.TextBox596.MaxLength = 20
        Me.TextBox596.Name = "TextBox596"
        Me.TextBox596.Size = New System.Drawing.Size(206, 19)
        Me.TextBox596.TabIndex = 170
        '
        'TextBox595
        '
        Me.TextBox595.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox595.Location = New System.Drawing.Point(561, 169)
        Me.TextBox595.MaxLength = 20
        Me.TextBox595.Name = "TextBox595"
        Me.TextBox595.Size = New System.Drawing.Size(206, 19)
        Me.TextBox595.TabIndex = 169
        '
        'TextBox594
        '
        Me.TextBox594.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox594.Location = New System.Drawing.Point(561, 148)
        Me.TextBox594.MaxLength = 20
        Me.TextBox594.Name = "TextBox594"
        Me.TextBox594.Size = New System.Drawing.Size(206, 19)
        Me.TextBox594.TabIndex = 168
        '
        'TextBox593
        '
        Me.TextBox593.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox593.Location = New System.Drawing.Point(561, 127)
        Me.TextBox593.MaxLength = 20
        Me.TextBox593.Name = "TextBox593"
        Me.TextBox593.Size = New System.Drawing.Size(206, 19)
        Me.TextBox593.TabIndex = 167
        '
        'TextBox587
        '
        Me.TextBox587.Location = New System.Drawing.Point(514, 211)
        Me.TextBox587.Name = "TextBox587"
        Me.TextBox587.ReadOnly = True
        Me.TextBox587.Size = New System.Drawing.Size(47, 19)
        Me.TextBox587.TabIndex = 166
        Me.TextBox587.TabStop = False
        '
        'TextBox586
        '
        Me.TextBox586.Location = New System.Drawing.Point(514, 190)
        Me.TextBox586.Name = "TextBox586"
        Me.TextBox586.ReadOnly = True
        Me.TextBox586.Size = New System.Drawing.Size(47, 19)
        Me.TextBox586.TabIndex = 165
        Me.TextBox586.TabStop = False
        '
        'TextBox597
        '
        Me.TextBox597.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox597.Location = New System.Drawing.Point(561, 211)
        Me.TextBox597.MaxLength = 20
        Me.TextBox597.Name = "TextBox597"
        Me.TextBox597.Size = New System.Drawing.Size(206, 19)
        Me.TextBox597.TabIndex = 171
        '
        'TextBox585
        '
        Me.TextBox585.Location = New System.Drawing.Point(514, 169)
        Me.TextBox585.Name = "TextBox585"
        Me.TextBox585.ReadOnly = True
        Me.TextBox585.Size = New System.Drawing.Size(47, 19)
        Me.TextBox585.TabIndex = 164
        Me.TextBox585.TabStop = False
        '
        'TextBox584
        '
        Me.TextBox584.Location = New System.Drawing.Point(514, 148)
        Me.TextBox584.Name = "TextBox584"
        Me.TextBox584.ReadOnly = True
        Me.TextBox584.Size = New System.Drawing.Size(47, 19)
        Me.TextBox584.TabIndex = 163
        Me.TextBox584.TabStop = False
        '
        'TextBox583
        '
        Me.TextBox583.Location = New System.Drawing.Point(514, 127)
        Me.TextBox583.Name = "TextBox583"
        Me.TextBox583.ReadOnly = True
        Me.TextBox583.Size = New System.Drawing.Size(47, 19)
        Me.TextBox583.TabIndex = 162
        Me.TextBox583.TabStop = False
        '
        'TextBox577
        '
        Me.TextBox577.Location = New System.Drawing.Point(476, 211)
        Me.TextBox577.Name = "TextBox577"
        Me.TextBox577.Size = New System.Drawing.Size(39, 19)
        Me.TextBox577.TabIndex = 161
        Me.TextBox577.TabStop = False
        '
        'TextBox576
        '
        Me.TextBox576.Location = New System.Drawing.Point(476, 190)
        Me.TextBox576.Name = "TextBox576"
        Me.TextBox576.Size = New System.Drawing.Size(39, 19)
        Me.TextBox576.TabIndex = 160
        Me.TextBox576.TabStop = False
        '
        'TextBox575
        '
        Me.TextBox575.Location = New System.Drawing.Point(476, 169)
        Me.TextBox575.Name = "TextBox575"
        Me.TextBox575.Size = New System.Drawing.Size(39, 19)
        Me.TextBox575.TabIndex = 159
        Me.TextBox575.TabStop = False
        '
        'TextBox574
        '
        Me.TextBox574.Location = New System.Drawing.Point(476, 148)
        Me.TextBox574.Name = "TextBox574"
        Me.TextBox574.Size = New System.Drawing.Size(39, 19)
        Me.TextBox574.TabIndex = 158
        Me.TextBox574.TabStop = False
        '
        'TextBox573
        '
        Me.TextBox573.Location = New System.Drawing.Point(476, 127)
        Me.TextBox573.Name = "TextBox573"
        Me.TextBox573.Size = New System.Drawing.Size(39, 19)
        Me.TextBox573.TabIndex = 157
        Me.TextBox573.TabStop = False
        '
        'TextBox567
        '
        Me.TextBox567.Location = New System.Drawing.Point(440, 211)
        Me.TextBox567.Name = "TextBox567"
        Me.TextBox567.Size = New System.Drawing.Size(36, 19)
        Me.TextBox567.TabIndex = 156
        Me.TextBox567.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox566
        '
        Me.TextBox566.Location = New System.Drawing.Point(440, 190)
        Me.TextBox566.Name = "TextBox566"
        Me.TextBox566.Size = New System.Drawing.Size(36, 19)
        Me.TextBox566.TabIndex = 155
        Me.TextBox566.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox565
        '
        Me.TextBox565.Location = New System.Drawing.Point(440, 169)
        Me.TextBox565.Name = "TextBox565"
        Me.TextBox565.Size = New System.Drawing.Size(36, 19)
        Me.TextBox565.TabIndex = 154
        Me.TextBox565.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox564
        '
        Me.TextBox564.Location = New System.Drawing.Point(440, 148)
        Me.TextBox564.Name = "TextBox564"
        Me.TextBox564.Size = New System.Drawing.Size(36, 19)
        Me.TextBox564.TabIndex = 153
        Me.TextBox564.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox563
        '
        Me.TextBox563.Location = New System.Drawing.Point(440, 127)
        Me.TextBox563.Name = "TextBox563"
        Me.TextBox563.Size = New System.Drawing.Size(36, 19)
        Me.TextBox563.TabIndex = 152
        Me.TextBox563.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox557
        '
        Me.TextBox557.Location = New System.Drawing.Point(327, 211)
        Me.TextBox557.Name = "TextBox557"
        Me.TextBox557.Size = New System.Drawing.Size(113, 19)
        Me.TextBox557.TabIndex = 151
        '
        'TextBox556
        '
        Me.TextBox556.Location = New System.Drawing.Point(327, 190)
        Me.TextBox556.Name = "TextBox556"
        Me.TextBox556.Size = New System.Drawing.Size(113, 19)
        Me.TextBox556.TabIndex = 150
        '
        'TextBox555
        '
        Me.TextBox555.Location = New System.Drawing.Point(327, 169)
        Me.TextBox555.Name = "TextBox555"
        Me.TextBox555.Size = New System.Drawing.Size(113, 19)
        Me.TextBox555.TabIndex = 149
        '
        'TextBox554
        '
        Me.TextBox554.Location = New System.Drawing.Point(327, 148)
        Me.TextBox554.Name = "TextBox554"
        Me.TextBox554.Size = New System.Drawing.Size(113, 19)
        Me.TextBox554.TabIndex = 148
        '
        'TextBox553
        '
        Me.TextBox553.Location = New System.Drawing.Point(327, 127)
        Me.TextBox553.Name = "TextBox553"
        Me.TextBox553.Size = New System.Drawing.Size(113, 19)
        Me.TextBox553.TabIndex = 147
        '
        'TextBox547
        '
        Me.TextBox547.Location = New System.Drawing.Point(118, 211)
        Me.TextBox547.Name = "TextBox547"
        Me.TextBox547.Size = New System.Drawing.Size(209, 19)
        Me.TextBox547.TabIndex = 146
        '
        'TextBox546
        '
        Me.TextBox546.Location = New System.Drawing.Point(118, 190)
        Me.TextBox546.Name = "TextBox546"
        Me.TextBox546.Size = New System.Drawing.Size(209, 19)
        Me.TextBox546.TabIndex = 145
        '
        'TextBox545
        '
        Me.TextBox545.Location = New System.Drawing.Point(118, 169)
        Me.TextBox545.Name = "TextBox545"
        Me.TextBox545.Size = New System.Drawing.Size(209, 19)
        Me.TextBox545.TabIndex = 144
        '
        'TextBox544
        '
        Me.TextBox544.Location = New System.Drawing.Point(118, 148)
        Me.TextBox544.Name = "TextBox544"
        Me.TextBox544.Size = New System.Drawing.Size(209, 19)
        Me.TextBox544.TabIndex = 143
        '
        'TextBox543
        '
        Me.TextBox543.Location = New System.Drawing.Point(118, 127)
        Me.TextBox543.Name = "TextBox543"
        Me.TextBox543.Size = New System.Drawing.Size(209, 19)
        Me.TextBox543.TabIndex = 142
        '
        'Label187
        '
        Me.Label187.AutoSize = True
        Me.Label187.Location = New System.Drawing.Point(3, 214)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(21, 12)
        Me.Label187.TabIndex = 141
        Me.Label187.Text = " 10"
        '
        'Label186
        '
        Me.Label186.AutoSize = True
        Me.Label186.Location = New System.Drawing.Point(8, 193)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(15, 12)
        Me.Label186.TabIndex = 140
        Me.Label186.Text = " 9"
        '
        'Label185
        '
        Me.Label185.AutoSize = True
        Me.Label185.Location = New System.Drawing.Point(8, 172)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(15, 12)
        Me.Label185.TabIndex = 139
        Me.Label185.Text = " 8"
        '
        'Label184
        '
        Me.Label184.AutoSize = True
        Me.Label184.Location = New System.Drawing.Point(8, 151)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(15, 12)
        Me.Label184.TabIndex = 138
        Me.Label184.Text = " 7"
        '
        'Label183
        '
        Me.Label183.AutoSize = True
        Me.Label183.Location = New System.Drawing.Point(8, 130)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(15, 12)
        Me.Label183.TabIndex = 137
        Me.Label183.Text = " 6"
        '
        'TextBox537
        '
        Me.TextBox537.Location = New System.Drawing.Point(29, 211)
        Me.TextBox537.Name = "TextBox537"
        Me.TextBox537.Size = New System.Drawing.Size(89, 19)
        Me.TextBox537.TabIndex = 136
        Me.TextBox537.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox536
        '
        Me.TextBox536.Location = New System.Drawing.Point(29, 190)
        Me.TextBox536.Name = "TextBox536"
        Me.TextBox536.Size = New System.Drawing.Size(89, 19)
        Me.TextBox536.TabIndex = 135
        Me.TextBox536.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox535
        '
        Me.TextBox535.Location = New System.Drawing.Point(29, 169)
        Me.TextBox535.Name = "TextBox535"
        Me.TextBox535.Size = New System.Drawing.Size(89, 19)
        Me.TextBox535.TabIndex = 134
        Me.TextBox535.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox534
        '
        Me.TextBox534.Location = New System.Drawing.Point(29, 148)
        Me.TextBox534.Name = "TextBox534"
        Me.TextBox534.Size = New System.Drawing.Size(89, 19)
        Me.TextBox534.TabIndex = 133
        Me.TextBox534.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox533
        '
        Me.TextBox533.Location = New System.Drawing.Point(29, 127)
        Me.TextBox533.Name = "TextBox533"
        Me.TextBox533.Size = New System.Drawing.Size(89, 19)
        Me.TextBox533.TabIndex = 132
        Me.TextBox533.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label182
        '
        Me.Label182.AutoSize = True
        Me.Label182.Location = New System.Drawing.Point(571, 10)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(29, 12)
        Me.Label182.TabIndex = 131
        Me.Label182.Text = "備考"
        Me.Label182.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label196
        '
        Me.Label196.AutoSize = True
        Me.Label196.Location = New System.Drawing.Point(62, 10)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(56, 12)
        Me.Label196.TabIndex = 75
        Me.Label196.Text = "商品コード"
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.Location = New System.Drawing.Point(125, 10)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(41, 12)
        Me.Label195.TabIndex = 76
        Me.Label195.Text = "商品名"
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.Location = New System.Drawing.Point(333, 10)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(29, 12)
        Me.Label194.TabIndex = 87
        Me.Label194.Text = "規格"
        '
        'TextBox538
        '
        Me.TextBox538.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox538.Location = New System.Drawing.Point(561, 106)
        Me.TextBox538.MaxLength = 20
        Me.TextBox538.Name = "TextBox538"
        Me.TextBox538.Size = New System.Drawing.Size(206, 19)
        Me.TextBox538.TabIndex = 27
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.Location = New System.Drawing.Point(447, 10)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(29, 12)
        Me.Label193.TabIndex = 98
        Me.Label193.Text = "数量"
        '
        'TextBox539
        '
        Me.TextBox539.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox539.Location = New System.Drawing.Point(561, 86)
        Me.TextBox539.MaxLength = 20
        Me.TextBox539.Name = "TextBox539"
        Me.TextBox539.Size = New System.Drawing.Size(206, 19)
        Me.TextBox539.TabIndex = 22
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.Location = New System.Drawing.Point(478, 10)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(29, 12)
        Me.Label192.TabIndex = 109
        Me.Label192.Text = "単位"
        Me.Label192.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox540
        '
        Me.TextBox540.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox540.Location = New System.Drawing.Point(561, 66)
        Me.TextBox540.MaxLength = 20
        Me.TextBox540.Name = "TextBox540"
        Me.TextBox540.Size = New System.Drawing.Size(206, 19)
        Me.TextBox540.TabIndex = 17
        '
        'Label191
        '
        Me.Label191.AutoSize = True
        Me.Label191.Location = New System.Drawing.Point(518, 10)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(29, 12)
        Me.Label191.TabIndex = 120
        Me.Label191.Text = "棚番"
        Me.Label191.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox541
        '
        Me.TextBox541.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox541.Location = New System.Drawing.Point(561, 47)
        Me.TextBox541.MaxLength = 20
        Me.TextBox541.Name = "TextBox541"
        Me.TextBox541.Size = New System.Drawing.Size(206, 19)
        Me.TextBox541.TabIndex = 12
        '
        'TextBox548
        '
        Me.TextBox548.Location = New System.Drawing.Point(514, 106)
        Me.TextBox548.Name = "TextBox548"
        Me.TextBox548.ReadOnly = True
        Me.TextBox548.Size = New System.Drawing.Size(47, 19)
        Me.TextBox548.TabIndex = 114
        Me.TextBox548.TabStop = False
        '
        'Label207
        '
        Me.Label207.AutoSize = True
        Me.Label207.Location = New System.Drawing.Point(8, 10)
        Me.Label207.Name = "Label207"
        Me.Label207.Size = New System.Drawing.Size(17, 12)
        Me.Label207.TabIndex = 44
        Me.Label207.Text = "行"
        '
        'TextBox542
        '
        Me.TextBox542.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox542.Location = New System.Drawing.Point(561, 27)
        Me.TextBox542.MaxLength = 20
        Me.TextBox542.Name = "TextBox542"
        Me.TextBox542.Size = New System.Drawing.Size(206, 19)
        Me.TextBox542.TabIndex = 7
        '
        'syCode1
        '
        Me.syCode1.Location = New System.Drawing.Point(29, 27)
        Me.syCode1.Name = "syCode1"
        Me.syCode1.Size = New System.Drawing.Size(89, 19)
        Me.syCode1.TabIndex = 3
        Me.syCode1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox549
        '
        Me.TextBox549.Location = New System.Drawing.Point(514, 86)
        Me.TextBox549.Name = "TextBox549"
        Me.TextBox549.ReadOnly = True
        Me.TextBox549.Size = New System.Drawing.Size(47, 19)
        Me.TextBox549.TabIndex = 113
        Me.TextBox549.TabStop = False
        '
        'TextBox592
        '
        Me.TextBox592.Location = New System.Drawing.Point(118, 27)
        Me.TextBox592.Name = "TextBox592"
        Me.TextBox592.Size = New System.Drawing.Size(209, 19)
        Me.TextBox592.TabIndex = 4
        '
        'TextBox582
        '
        Me.TextBox582.Location = New System.Drawing.Point(327, 27)
        Me.TextBox582.Name = "TextBox582"
        Me.TextBox582.Size = New System.Drawing.Size(113, 19)
        Me.TextBox582.TabIndex = 5
        '
        'TextBox558
        '
        Me.TextBox558.Location = New System.Drawing.Point(476, 106)
        Me.TextBox558.Name = "TextBox558"
        Me.TextBox558.Size = New System.Drawing.Size(39, 19)
        Me.TextBox558.TabIndex = 103
        Me.TextBox558.TabStop = False
        '
        'TextBox572
        '
        Me.TextBox572.Location = New System.Drawing.Point(440, 27)
        Me.TextBox572.Name = "TextBox572"
        Me.TextBox572.Size = New System.Drawing.Size(36, 19)
        Me.TextBox572.TabIndex = 6
        Me.TextBox572.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox550
        '
        Me.TextBox550.Location = New System.Drawing.Point(514, 66)
        Me.TextBox550.Name = "TextBox550"
        Me.TextBox550.ReadOnly = True
        Me.TextBox550.Size = New System.Drawing.Size(47, 19)
        Me.TextBox550.TabIndex = 112
        Me.TextBox550.TabStop = False
        '
        'TextBox562
        '
        Me.TextBox562.Location = New System.Drawing.Point(476, 27)
        Me.TextBox562.Name = "TextBox562"
        Me.TextBox562.Size = New System.Drawing.Size(39, 19)
        Me.TextBox562.TabIndex = 99
        Me.TextBox562.TabStop = False
        '
        'TextBox552
        '
        Me.TextBox552.Location = New System.Drawing.Point(514, 27)
        Me.TextBox552.Name = "TextBox552"
        Me.TextBox552.ReadOnly = True
        Me.TextBox552.Size = New System.Drawing.Size(47, 19)
        Me.TextBox552.TabIndex = 110
        Me.TextBox552.TabStop = False
        '
        'lbSyuG
        '
        Me.lbSyuG.AutoSize = True
        Me.lbSyuG.Location = New System.Drawing.Point(8, 32)
        Me.lbSyuG.Name = "lbSyuG"
        Me.lbSyuG.Size = New System.Drawing.Size(15, 12)
        Me.lbSyuG.TabIndex = 46
        Me.lbSyuG.Text = " 1"
        '
        'TextBox559
        '
        Me.TextBox559.Location = New System.Drawing.Point(476, 86)
        Me.TextBox559.Name = "TextBox559"
        Me.TextBox559.Size = New System.Drawing.Size(39, 19)
        Me.TextBox559.TabIndex = 102
        Me.TextBox559.TabStop = False
        '
        'TextBox568
        '
        Me.TextBox568.Location = New System.Drawing.Point(440, 106)
        Me.TextBox568.Name = "TextBox568"
        Me.TextBox568.Size = New System.Drawing.Size(36, 19)
        Me.TextBox568.TabIndex = 26
        Me.TextBox568.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox551
        '
        Me.TextBox551.Location = New System.Drawing.Point(514, 47)
        Me.TextBox551.Name = "TextBox551"
        Me.TextBox551.ReadOnly = True
        Me.TextBox551.Size = New System.Drawing.Size(47, 19)
        Me.TextBox551.TabIndex = 111
        Me.TextBox551.TabStop = False
        '
        'syCode2
        '
        Me.syCode2.Location = New System.Drawing.Point(29, 47)
        Me.syCode2.Name = "syCode2"
        Me.syCode2.Size = New System.Drawing.Size(89, 19)
        Me.syCode2.TabIndex = 8
        Me.syCode2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox591
        '
        Me.TextBox591.Location = New System.Drawing.Point(118, 47)
        Me.TextBox591.Name = "TextBox591"
        Me.TextBox591.Size = New System.Drawing.Size(209, 19)
        Me.TextBox591.TabIndex = 9
        '
        'TextBox581
        '
        Me.TextBox581.Location = New System.Drawing.Point(327, 47)
        Me.TextBox581.Name = "TextBox581"
        Me.TextBox581.Size = New System.Drawing.Size(113, 19)
        Me.TextBox581.TabIndex = 10
        '
        'TextBox571
        '
        Me.TextBox571.Location = New System.Drawing.Point(440, 47)
        Me.TextBox571.Name = "TextBox571"
        Me.TextBox571.Size = New System.Drawing.Size(36, 19)
        Me.TextBox571.TabIndex = 11
        Me.TextBox571.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox560
        '
        Me.TextBox560.Location = New System.Drawing.Point(475, 66)
        Me.TextBox560.Name = "TextBox560"
        Me.TextBox560.Size = New System.Drawing.Size(39, 19)
        Me.TextBox560.TabIndex = 101
        Me.TextBox560.TabStop = False
        '
        'TextBox578
        '
        Me.TextBox578.Location = New System.Drawing.Point(327, 106)
        Me.TextBox578.Name = "TextBox578"
        Me.TextBox578.Size = New System.Drawing.Size(113, 19)
        Me.TextBox578.TabIndex = 25
        '
        'TextBox561
        '
        Me.TextBox561.Location = New System.Drawing.Point(476, 47)
        Me.TextBox561.Name = "TextBox561"
        Me.TextBox561.Size = New System.Drawing.Size(39, 19)
        Me.TextBox561.TabIndex = 100
        Me.TextBox561.TabStop = False
        '
        'Label202
        '
        Me.Label202.AutoSize = True
        Me.Label202.Location = New System.Drawing.Point(8, 109)
        Me.Label202.Name = "Label202"
        Me.Label202.Size = New System.Drawing.Size(15, 12)
        Me.Label202.TabIndex = 59
        Me.Label202.Text = " 5"
        '
        'TextBox569
        '
        Me.TextBox569.Location = New System.Drawing.Point(440, 86)
        Me.TextBox569.Name = "TextBox569"
        Me.TextBox569.Size = New System.Drawing.Size(36, 19)
        Me.TextBox569.TabIndex = 21
        Me.TextBox569.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label205
        '
        Me.Label205.AutoSize = True
        Me.Label205.Location = New System.Drawing.Point(8, 50)
        Me.Label205.Name = "Label205"
        Me.Label205.Size = New System.Drawing.Size(15, 12)
        Me.Label205.TabIndex = 56
        Me.Label205.Text = " 2"
        '
        'syCode3
        '
        Me.syCode3.Location = New System.Drawing.Point(29, 66)
        Me.syCode3.Name = "syCode3"
        Me.syCode3.Size = New System.Drawing.Size(89, 19)
        Me.syCode3.TabIndex = 13
        Me.syCode3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox590
        '
        Me.TextBox590.Location = New System.Drawing.Point(118, 66)
        Me.TextBox590.Name = "TextBox590"
        Me.TextBox590.Size = New System.Drawing.Size(209, 19)
        Me.TextBox590.TabIndex = 14
        '
        'TextBox580
        '
        Me.TextBox580.Location = New System.Drawing.Point(327, 66)
        Me.TextBox580.Name = "TextBox580"
        Me.TextBox580.Size = New System.Drawing.Size(113, 19)
        Me.TextBox580.TabIndex = 15
        '
        'TextBox588
        '
        Me.TextBox588.Location = New System.Drawing.Point(118, 106)
        Me.TextBox588.Name = "TextBox588"
        Me.TextBox588.Size = New System.Drawing.Size(209, 19)
        Me.TextBox588.TabIndex = 24
        '
        'TextBox570
        '
        Me.TextBox570.Location = New System.Drawing.Point(440, 66)
        Me.TextBox570.Name = "TextBox570"
        Me.TextBox570.Size = New System.Drawing.Size(36, 19)
        Me.TextBox570.TabIndex = 16
        Me.TextBox570.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label204
        '
        Me.Label204.AutoSize = True
        Me.Label204.Location = New System.Drawing.Point(8, 69)
        Me.Label204.Name = "Label204"
        Me.Label204.Size = New System.Drawing.Size(15, 12)
        Me.Label204.TabIndex = 57
        Me.Label204.Text = " 3"
        '
        'TextBox599
        '
        Me.TextBox599.Location = New System.Drawing.Point(29, 86)
        Me.TextBox599.Name = "TextBox599"
        Me.TextBox599.Size = New System.Drawing.Size(89, 19)
        Me.TextBox599.TabIndex = 18
        Me.TextBox599.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox579
        '
        Me.TextBox579.Location = New System.Drawing.Point(327, 86)
        Me.TextBox579.Name = "TextBox579"
        Me.TextBox579.Size = New System.Drawing.Size(113, 19)
        Me.TextBox579.TabIndex = 20
        '
        'TextBox589
        '
        Me.TextBox589.Location = New System.Drawing.Point(118, 86)
        Me.TextBox589.Name = "TextBox589"
        Me.TextBox589.Size = New System.Drawing.Size(209, 19)
        Me.TextBox589.TabIndex = 19
        '
        'Label203
        '
        Me.Label203.AutoSize = True
        Me.Label203.Location = New System.Drawing.Point(8, 89)
        Me.Label203.Name = "Label203"
        Me.Label203.Size = New System.Drawing.Size(15, 12)
        Me.Label203.TabIndex = 58
        Me.Label203.Text = " 4"
        '
        'TextBox598
        '
        Me.TextBox598.Location = New System.Drawing.Point(29, 106)
        Me.TextBox598.Name = "TextBox598"
        Me.TextBox598.Size = New System.Drawing.Size(89, 19)
        Me.TextBox598.TabIndex = 23
        Me.TextBox598.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmInpDen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(830, 512)
        Me.Controls.Add(Me.chkAllClr)
        Me.Controls.Add(Me.chkTrSel)
        Me.Controls.Add(Me.kubGp)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnNextAll)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnBackAll)
        Me.Controls.Add(Me.txtDenNo)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.DenTab)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.Name = "frmInpDen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.DenTab.ResumeLayout(False)
        Me.shiPage.ResumeLayout(False)
        Me.shiPage.PerformLayout()
        Me.harPage.ResumeLayout(False)
        Me.harPage.PerformLayout()
        Me.harGp.ResumeLayout(False)
        Me.harGp.PerformLayout()
        Me.syuPage.ResumeLayout(False)
        Me.syuPage.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.kubGp.ResumeLayout(False)
        Me.kubGp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
