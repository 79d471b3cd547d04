Partial Public Class frmInpDen
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'shiTanka10
        '
        Me.shiTanka10.Size = New System.Drawing.Size(62, 19)
        Me.shiTanka10.TabIndex = 62
        Me.shiTanka10.TabStop = False
        Me.shiTanka10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiTanka9
        '
        Me.shiTanka9.Location = New System.Drawing.Point(537, 189)
        Me.shiTanka9.Name = "shiTanka9"
        Me.shiTanka9.Size = New System.Drawing.Size(62, 19)
        Me.shiTanka9.TabIndex = 56
        Me.shiTanka9.TabStop = False
        Me.shiTanka9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiTanka8
        '
        Me.shiTanka8.Location = New System.Drawing.Point(537, 169)
        Me.shiTanka8.Name = "shiTanka8"
        Me.shiTanka8.Size = New System.Drawing.Size(62, 19)
        Me.shiTanka8.TabIndex = 50
        Me.shiTanka8.TabStop = False
        Me.shiTanka8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiTanka7
        '
        Me.shiTanka7.Location = New System.Drawing.Point(537, 149)
        Me.shiTanka7.Name = "shiTanka7"
        Me.shiTanka7.Size = New System.Drawing.Size(62, 19)
        Me.shiTanka7.TabIndex = 44
        Me.shiTanka7.TabStop = False
        Me.shiTanka7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiTanka6
        '
        Me.shiTanka6.Location = New System.Drawing.Point(537, 129)
        Me.shiTanka6.Name = "shiTanka6"
        Me.shiTanka6.Size = New System.Drawing.Size(62, 19)
        Me.shiTanka6.TabIndex = 38
        Me.shiTanka6.TabStop = False
        Me.shiTanka6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiTanka5
        '
        Me.shiTanka5.Location = New System.Drawing.Point(537, 109)
        Me.shiTanka5.Name = "shiTanka5"
        Me.shiTanka5.Size = New System.Drawing.Size(62, 19)
        Me.shiTanka5.TabIndex = 32
        Me.shiTanka5.TabStop = False
        Me.shiTanka5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiTanka4
        '
        Me.shiTanka4.Location = New System.Drawing.Point(537, 89)
        Me.shiTanka4.Name = "shiTanka4"
        Me.shiTanka4.Size = New System.Drawing.Size(62, 19)
        Me.shiTanka4.TabIndex = 26
        Me.shiTanka4.TabStop = False
        Me.shiTanka4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiTanka3
        '
        Me.shiTanka3.Location = New System.Drawing.Point(537, 69)
        Me.shiTanka3.Name = "shiTanka3"
        Me.shiTanka3.Size = New System.Drawing.Size(62, 19)
        Me.shiTanka3.TabIndex = 20
        Me.shiTanka3.TabStop = False
        Me.shiTanka3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiTanka2
        '
        Me.shiTanka2.Location = New System.Drawing.Point(537, 49)
        Me.shiTanka2.Name = "shiTanka2"
        Me.shiTanka2.Size = New System.Drawing.Size(62, 19)
        Me.shiTanka2.TabIndex = 14
        Me.shiTanka2.TabStop = False
        Me.shiTanka2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiTan10
        '
        Me.shiTan10.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiTan10.Location = New System.Drawing.Point(498, 209)
        Me.shiTan10.Name = "shiTan10"
        Me.shiTan10.Size = New System.Drawing.Size(39, 19)
        Me.shiTan10.TabIndex = 162
        Me.shiTan10.TabStop = False
        '
        'shiTan9
        '
        Me.shiTan9.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiTan9.Location = New System.Drawing.Point(498, 189)
        Me.shiTan9.Name = "shiTan9"
        Me.shiTan9.Size = New System.Drawing.Size(39, 19)
        Me.shiTan9.TabIndex = 161
        Me.shiTan9.TabStop = False
        '
        'shiTan8
        '
        Me.shiTan8.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiTan8.Location = New System.Drawing.Point(498, 169)
        Me.shiTan8.Name = "shiTan8"
        Me.shiTan8.Size = New System.Drawing.Size(39, 19)
        Me.shiTan8.TabIndex = 160
        Me.shiTan8.TabStop = False
        '
        'shiTan7
        '
        Me.shiTan7.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiTan7.Location = New System.Drawing.Point(498, 149)
        Me.shiTan7.Name = "shiTan7"
        Me.shiTan7.Size = New System.Drawing.Size(39, 19)
        Me.shiTan7.TabIndex = 159
        Me.shiTan7.TabStop = False
        '
        'shiTan6
        '
        Me.shiTan6.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiTan6.Location = New System.Drawing.Point(498, 129)
        Me.shiTan6.Name = "shiTan6"
        Me.shiTan6.Size = New System.Drawing.Size(39, 19)
        Me.shiTan6.TabIndex = 158
        Me.shiTan6.TabStop = False
        '
        'shiTan5
        '
        Me.shiTan5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiTan5.Location = New System.Drawing.Point(498, 109)
        Me.shiTan5.Name = "shiTan5"
        Me.shiTan5.Size = New System.Drawing.Size(39, 19)
        Me.shiTan5.TabIndex = 157
        Me.shiTan5.TabStop = False
        '
        'shiTan4
        '
        Me.shiTan4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiTan4.Location = New System.Drawing.Point(498, 89)
        Me.shiTan4.Name = "shiTan4"
        Me.shiTan4.Size = New System.Drawing.Size(39, 19)
        Me.shiTan4.TabIndex = 156
        Me.shiTan4.TabStop = False
        '
        'shiTan3
        '
        Me.shiTan3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiTan3.Location = New System.Drawing.Point(498, 69)
        Me.shiTan3.Name = "shiTan3"
        Me.shiTan3.Size = New System.Drawing.Size(39, 19)
        Me.shiTan3.TabIndex = 155
        Me.shiTan3.TabStop = False
        '
        'shiTan2
        '
        Me.shiTan2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiTan2.Location = New System.Drawing.Point(498, 49)
        Me.shiTan2.Name = "shiTan2"
        Me.shiTan2.Size = New System.Drawing.Size(39, 19)
        Me.shiTan2.TabIndex = 154
        Me.shiTan2.TabStop = False
        '
        'shiSu10
        '
        Me.shiSu10.Location = New System.Drawing.Point(452, 209)
        Me.shiSu10.Name = "shiSu10"
        Me.shiSu10.Size = New System.Drawing.Size(46, 19)
        Me.shiSu10.TabIndex = 61
        Me.shiSu10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSu9
        '
        Me.shiSu9.Location = New System.Drawing.Point(452, 189)
        Me.shiSu9.Name = "shiSu9"
        Me.shiSu9.Size = New System.Drawing.Size(46, 19)
        Me.shiSu9.TabIndex = 55
        Me.shiSu9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSu8
        '
        Me.shiSu8.Location = New System.Drawing.Point(452, 169)
        Me.shiSu8.Name = "shiSu8"
        Me.shiSu8.Size = New System.Drawing.Size(46, 19)
        Me.shiSu8.TabIndex = 49
        Me.shiSu8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSu7
        '
        Me.shiSu7.Location = New System.Drawing.Point(452, 149)
        Me.shiSu7.Name = "shiSu7"
        Me.shiSu7.Size = New System.Drawing.Size(46, 19)
        Me.shiSu7.TabIndex = 43
        Me.shiSu7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSu6
        '
        Me.shiSu6.Location = New System.Drawing.Point(452, 129)
        Me.shiSu6.Name = "shiSu6"
        Me.shiSu6.Size = New System.Drawing.Size(46, 19)
        Me.shiSu6.TabIndex = 37
        Me.shiSu6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSu5
        '
        Me.shiSu5.Location = New System.Drawing.Point(452, 109)
        Me.shiSu5.Name = "shiSu5"
        Me.shiSu5.Size = New System.Drawing.Size(46, 19)
        Me.shiSu5.TabIndex = 31
        Me.shiSu5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSu4
        '
        Me.shiSu4.Location = New System.Drawing.Point(452, 89)
        Me.shiSu4.Name = "shiSu4"
        Me.shiSu4.Size = New System.Drawing.Size(46, 19)
        Me.shiSu4.TabIndex = 25
        Me.shiSu4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSu3
        '
        Me.shiSu3.Location = New System.Drawing.Point(452, 69)
        Me.shiSu3.Name = "shiSu3"
        Me.shiSu3.Size = New System.Drawing.Size(46, 19)
        Me.shiSu3.TabIndex = 19
        Me.shiSu3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSu2
        '
        Me.shiSu2.Location = New System.Drawing.Point(452, 49)
        Me.shiSu2.Name = "shiSu2"
        Me.shiSu2.Size = New System.Drawing.Size(46, 19)
        Me.shiSu2.TabIndex = 13
        Me.shiSu2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiKikaku10
        '
        Me.shiKikaku10.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiKikaku10.Location = New System.Drawing.Point(339, 209)
        Me.shiKikaku10.Name = "shiKikaku10"
        Me.shiKikaku10.Size = New System.Drawing.Size(113, 19)
        Me.shiKikaku10.TabIndex = 60
        '
        'shiKikaku9
        '
        Me.shiKikaku9.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiKikaku9.Location = New System.Drawing.Point(339, 189)
        Me.shiKikaku9.Name = "shiKikaku9"
        Me.shiKikaku9.Size = New System.Drawing.Size(113, 19)
        Me.shiKikaku9.TabIndex = 54
        '
        'shiKikaku8
        '
        Me.shiKikaku8.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiKikaku8.Location = New System.Drawing.Point(339, 169)
        Me.shiKikaku8.Name = "shiKikaku8"
        Me.shiKikaku8.Size = New System.Drawing.Size(113, 19)
        Me.shiKikaku8.TabIndex = 48
        '
        'shiKikaku7
        '
        Me.shiKikaku7.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiKikaku7.Location = New System.Drawing.Point(339, 149)
        Me.shiKikaku7.Name = "shiKikaku7"
        Me.shiKikaku7.Size = New System.Drawing.Size(113, 19)
        Me.shiKikaku7.TabIndex = 42
        '
        'shiKikaku6
        '
        Me.shiKikaku6.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiKikaku6.Location = New System.Drawing.Point(339, 129)
        Me.shiKikaku6.Name = "shiKikaku6"
        Me.shiKikaku6.Size = New System.Drawing.Size(113, 19)
        Me.shiKikaku6.TabIndex = 36
        '
        'shiKikaku5
        '
        Me.shiKikaku5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiKikaku5.Location = New System.Drawing.Point(339, 109)
        Me.shiKikaku5.Name = "shiKikaku5"
        Me.shiKikaku5.Size = New System.Drawing.Size(113, 19)
        Me.shiKikaku5.TabIndex = 30
        '
        'shiKikaku4
        '
        Me.shiKikaku4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiKikaku4.Location = New System.Drawing.Point(339, 89)
        Me.shiKikaku4.Name = "shiKikaku4"
        Me.shiKikaku4.Size = New System.Drawing.Size(113, 19)
        Me.shiKikaku4.TabIndex = 24
        '
        'shiKikaku3
        '
        Me.shiKikaku3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiKikaku3.Location = New System.Drawing.Point(339, 69)
        Me.shiKikaku3.Name = "shiKikaku3"
        Me.shiKikaku3.Size = New System.Drawing.Size(113, 19)
        Me.shiKikaku3.TabIndex = 18
        '
        'shiKikaku2
        '
        Me.shiKikaku2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiKikaku2.Location = New System.Drawing.Point(339, 49)
        Me.shiKikaku2.Name = "shiKikaku2"
        Me.shiKikaku2.Size = New System.Drawing.Size(113, 19)
        Me.shiKikaku2.TabIndex = 12
        '
        'shiSyName10
        '
        Me.shiSyName10.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiSyName10.Location = New System.Drawing.Point(114, 209)
        Me.shiSyName10.Name = "shiSyName10"
        Me.shiSyName10.Size = New System.Drawing.Size(225, 19)
        Me.shiSyName10.TabIndex = 59
        '
        'shiSyName9
        '
        Me.shiSyName9.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiSyName9.Location = New System.Drawing.Point(114, 189)
        Me.shiSyName9.Name = "shiSyName9"
        Me.shiSyName9.Size = New System.Drawing.Size(225, 19)
        Me.shiSyName9.TabIndex = 53
        '
        'shiSyName8
        '
        Me.shiSyName8.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiSyName8.Location = New System.Drawing.Point(114, 169)
        Me.shiSyName8.Name = "shiSyName8"
        Me.shiSyName8.Size = New System.Drawing.Size(225, 19)
        Me.shiSyName8.TabIndex = 47
        '
        'shiSyName7
        '
        Me.shiSyName7.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiSyName7.Location = New System.Drawing.Point(114, 149)
        Me.shiSyName7.Name = "shiSyName7"
        Me.shiSyName7.Size = New System.Drawing.Size(225, 19)
        Me.shiSyName7.TabIndex = 41
        '
        'shiSyName6
        '
        Me.shiSyName6.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiSyName6.Location = New System.Drawing.Point(114, 129)
        Me.shiSyName6.Name = "shiSyName6"
        Me.shiSyName6.Size = New System.Drawing.Size(225, 19)
        Me.shiSyName6.TabIndex = 35
        '
        'shiSyName5
        '
        Me.shiSyName5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiSyName5.Location = New System.Drawing.Point(114, 109)
        Me.shiSyName5.Name = "shiSyName5"
        Me.shiSyName5.Size = New System.Drawing.Size(225, 19)
        Me.shiSyName5.TabIndex = 29
        '
        'shiSyName4
        '
        Me.shiSyName4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiSyName4.Location = New System.Drawing.Point(114, 89)
        Me.shiSyName4.Name = "shiSyName4"
        Me.shiSyName4.Size = New System.Drawing.Size(225, 19)
        Me.shiSyName4.TabIndex = 23
        '
        'shiSyName3
        '
        Me.shiSyName3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiSyName3.Location = New System.Drawing.Point(114, 69)
        Me.shiSyName3.Name = "shiSyName3"
        Me.shiSyName3.Size = New System.Drawing.Size(225, 19)
        Me.shiSyName3.TabIndex = 17
        '
        'shiSyName2
        '
        Me.shiSyName2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiSyName2.Location = New System.Drawing.Point(114, 49)
        Me.shiSyName2.Name = "shiSyName2"
        Me.shiSyName2.Size = New System.Drawing.Size(225, 19)
        Me.shiSyName2.TabIndex = 11
        '
        'shiSyCode10
        '
        Me.shiSyCode10.Location = New System.Drawing.Point(25, 209)
        Me.shiSyCode10.Name = "shiSyCode10"
        Me.shiSyCode10.Size = New System.Drawing.Size(89, 19)
        Me.shiSyCode10.TabIndex = 58
        Me.shiSyCode10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSyCode9
        '
        Me.shiSyCode9.Location = New System.Drawing.Point(25, 189)
        Me.shiSyCode9.Name = "shiSyCode9"
        Me.shiSyCode9.Size = New System.Drawing.Size(89, 19)
        Me.shiSyCode9.TabIndex = 52
        Me.shiSyCode9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSyCode8
        '
        Me.shiSyCode8.Location = New System.Drawing.Point(25, 169)
        Me.shiSyCode8.Name = "shiSyCode8"
        Me.shiSyCode8.Size = New System.Drawing.Size(89, 19)
        Me.shiSyCode8.TabIndex = 46
        Me.shiSyCode8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSyCode7
        '
        Me.shiSyCode7.Location = New System.Drawing.Point(25, 149)
        Me.shiSyCode7.Name = "shiSyCode7"
        Me.shiSyCode7.Size = New System.Drawing.Size(89, 19)
        Me.shiSyCode7.TabIndex = 40
        Me.shiSyCode7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSyCode6
        '
        Me.shiSyCode6.Location = New System.Drawing.Point(25, 129)
        Me.shiSyCode6.Name = "shiSyCode6"
        Me.shiSyCode6.Size = New System.Drawing.Size(89, 19)
        Me.shiSyCode6.TabIndex = 34
        Me.shiSyCode6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSyCode5
        '
        Me.shiSyCode5.Location = New System.Drawing.Point(25, 109)
        Me.shiSyCode5.Name = "shiSyCode5"
        Me.shiSyCode5.Size = New System.Drawing.Size(89, 19)
        Me.shiSyCode5.TabIndex = 28
        Me.shiSyCode5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSyCode4
        '
        Me.shiSyCode4.Location = New System.Drawing.Point(25, 89)
        Me.shiSyCode4.Name = "shiSyCode4"
        Me.shiSyCode4.Size = New System.Drawing.Size(89, 19)
        Me.shiSyCode4.TabIndex = 22
        Me.shiSyCode4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSyCode3
        '
        Me.shiSyCode3.Location = New System.Drawing.Point(25, 69)
        Me.shiSyCode3.Name = "shiSyCode3"
        Me.shiSyCode3.Size = New System.Drawing.Size(89, 19)
        Me.shiSyCode3.TabIndex = 16
        Me.shiSyCode3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiSyCode2
        '
        Me.shiSyCode2.Location = New System.Drawing.Point(25, 49)
        Me.shiSyCode2.Name = "shiSyCode2"
        Me.shiSyCode2.Size = New System.Drawing.Size(89, 19)
        Me.shiSyCode2.TabIndex = 10
        Me.shiSyCode2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiZei1
        '
        Me.shiZei1.Location = New System.Drawing.Point(666, 30)
        Me.shiZei1.Name = "shiZei1"
        Me.shiZei1.ReadOnly = True
        Me.shiZei1.Size = New System.Drawing.Size(29, 19)
        Me.shiZei1.TabIndex = 117
        '
        'shiKin1
        '
        Me.shiKin1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.shiKin1.Location = New System.Drawing.Point(599, 30)
        Me.shiKin1.Name = "shiKin1"
        Me.shiKin1.Size = New System.Drawing.Size(67, 19)
        Me.shiKin1.TabIndex = 9
        Me.shiKin1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiTanka1
        '
        Me.shiTanka1.Location = New System.Drawing.Point(537, 30)
        Me.shiTanka1.Name = "shiTanka1"
        Me.shiTanka1.Size = New System.Drawing.Size(62, 19)
        Me.shiTanka1.TabIndex = 8
        Me.shiTanka1.TabStop = False
        Me.shiTanka1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiTan1
        '
        Me.shiTan1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiTan1.Location = New System.Drawing.Point(498, 30)
        Me.shiTan1.Name = "shiTan1"
        Me.shiTan1.Size = New System.Drawing.Size(39, 19)
        Me.shiTan1.TabIndex = 114
        Me.shiTan1.TabStop = False
        '
        'shiSu1
        '
        Me.shiSu1.Location = New System.Drawing.Point(452, 30)
        Me.shiSu1.Name = "shiSu1"
        Me.shiSu1.Size = New System.Drawing.Size(46, 19)
        Me.shiSu1.TabIndex = 7
        Me.shiSu1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'shiKikaku1
        '
        Me.shiKikaku1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiKikaku1.Location = New System.Drawing.Point(339, 30)
        Me.shiKikaku1.Name = "shiKikaku1"
        Me.shiKikaku1.Size = New System.Drawing.Size(113, 19)
        Me.shiKikaku1.TabIndex = 6
        '
        'shiSyName1
        '
        Me.shiSyName1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.shiSyName1.Location = New System.Drawing.Point(114, 30)
        Me.shiSyName1.Name = "shiSyName1"
        Me.shiSyName1.Size = New System.Drawing.Size(225, 19)
        Me.shiSyName1.TabIndex = 5
        '
        'shiSyCode1
        '
        Me.shiSyCode1.Location = New System.Drawing.Point(25, 30)
        Me.shiSyCode1.Name = "shiSyCode1"
        Me.shiSyCode1.Size = New System.Drawing.Size(89, 19)
        Me.shiSyCode1.TabIndex = 4
        Me.shiSyCode1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbShiGyo10
        '
        Me.lbShiGyo10.AutoSize = True
        Me.lbShiGyo10.Location = New System.Drawing.Point(6, 216)
        Me.lbShiGyo10.Name = "lbShiGyo10"
        Me.lbShiGyo10.Size = New System.Drawing.Size(17, 12)
        Me.lbShiGyo10.TabIndex = 109
        Me.lbShiGyo10.Text = "10"
        '
        'lbShiGyo9
        '
        Me.lbShiGyo9.AutoSize = True
        Me.lbShiGyo9.Location = New System.Drawing.Point(6, 196)
        Me.lbShiGyo9.Name = "lbShiGyo9"
        Me.lbShiGyo9.Size = New System.Drawing.Size(15, 12)
        Me.lbShiGyo9.TabIndex = 108
        Me.lbShiGyo9.Text = " 9"
        '
        'lbShiGyo8
        '
        Me.lbShiGyo8.AutoSize = True
        Me.lbShiGyo8.Location = New System.Drawing.Point(6, 176)
        Me.lbShiGyo8.Name = "lbShiGyo8"
        Me.lbShiGyo8.Size = New System.Drawing.Size(15, 12)
        Me.lbShiGyo8.TabIndex = 107
        Me.lbShiGyo8.Text = " 8"
        '
        'lbShiGyo7
        '
        Me.lbShiGyo7.AutoSize = True
        Me.lbShiGyo7.Location = New System.Drawing.Point(6, 156)
        Me.lbShiGyo7.Name = "lbShiGyo7"
        Me.lbShiGyo7.Size = New System.Drawing.Size(15, 12)
        Me.lbShiGyo7.TabIndex = 106
        Me.lbShiGyo7.Text = " 7"
        '
        'lbShiGyo6
        '
        Me.lbShiGyo6.AutoSize = True
        Me.lbShiGyo6.Location = New System.Drawing.Point(6, 136)
        Me.lbShiGyo6.Name = "lbShiGyo6"
        Me.lbShiGyo6.Size = New System.Drawing.Size(15, 12)
        Me.lbShiGyo6.TabIndex = 105
        Me.lbShiGyo6.Text = " 6"
        '
        'lbShiGyo5
        '
        Me.lbShiGyo5.AutoSize = True
        Me.lbShiGyo5.Location = New System.Drawing.Point(6, 116)
        Me.lbShiGyo5.Name = "lbShiGyo5"
        Me.lbShiGyo5.Size = New System.Drawing.Size(15, 12)
        Me.lbShiGyo5.TabIndex = 104
        Me.lbShiGyo5.Text = " 5"
        '
        'lbShiGyo4
        '
        Me.lbShiGyo4.AutoSize = True
        Me.lbShiGyo4.Location = New System.Drawing.Point(6, 96)
        Me.lbShiGyo4.Name = "lbShiGyo4"
        Me.lbShiGyo4.Size = New System.Drawing.Size(15, 12)
        Me.lbShiGyo4.TabIndex = 103
        Me.lbShiGyo4.Text = " 4"
        '
        'lbShiGyo3
        '
        Me.lbShiGyo3.AutoSize = True
        Me.lbShiGyo3.Location = New System.Drawing.Point(6, 76)
        Me.lbShiGyo3.Name = "lbShiGyo3"
        Me.lbShiGyo3.Size = New System.Drawing.Size(15, 12)
        Me.lbShiGyo3.TabIndex = 102
        Me.lbShiGyo3.Text = " 3"
        '
        'lbShiGyo2
        '
        Me.lbShiGyo2.AutoSize = True
        Me.lbShiGyo2.Location = New System.Drawing.Point(6, 57)
        Me.lbShiGyo2.Name = "lbShiGyo2"
        Me.lbShiGyo2.Size = New System.Drawing.Size(15, 12)
        Me.lbShiGyo2.TabIndex = 101
        Me.lbShiGyo2.Text = " 2"
        '
        'lbShiGyo1
        '
        Me.lbShiGyo1.AutoSize = True
        Me.lbShiGyo1.Location = New System.Drawing.Point(6, 37)
        Me.lbShiGyo1.Name = "lbShiGyo1"
        Me.lbShiGyo1.Size = New System.Drawing.Size(15, 12)
        Me.lbShiGyo1.TabIndex = 100
        Me.lbShiGyo1.Text = " 1"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(664, 15)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(17, 12)
        Me.Label81.TabIndex = 99
        Me.Label81.Text = "税"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(637, 15)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(29, 12)
        Me.Label80.TabIndex = 78
        Me.Label80.Text = "金額"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(570, 15)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(29, 12)
        Me.Label79.TabIndex = 77
        Me.Label79.Text = "単価"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(502, 15)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(29, 12)
        Me.Label78.TabIndex = 66
        Me.Label78.Text = "単位"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(467, 15)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(29, 12)
        Me.Label77.TabIndex = 55
        Me.Label77.Text = "数量"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(337, 15)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(29, 12)
        Me.Label76.TabIndex = 47
        Me.Label76.Text = "規格"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(120, 15)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(41, 12)
        Me.Label75.TabIndex = 46
        Me.Label75.Text = "商品名"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(58, 15)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(56, 12)
        Me.Label74.TabIndex = 45
        Me.Label74.Text = "商品コード"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(6, 15)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(17, 12)
        Me.Label73.TabIndex = 44
        Me.Label73.Text = "行"
        '
        'harPage
        '
        Me.harPage.BackColor = System.Drawing.SystemColors.Control
        Me.harPage.Controls.Add(Me.harGp)
        Me.harPage.Controls.Add(Me.harKin8)
        Me.harPage.Controls.Add(Me.harKin7)
        Me.harPage.Controls.Add(Me.harKin6)
        Me.harPage.Controls.Add(Me.harKin5)
        Me.harPage.Controls.Add(Me.harKin4)
        Me.harPage.Controls.Add(Me.harKin3)
        Me.harPage.Controls.Add(Me.harKin2)
        Me.harPage.Controls.Add(Me.harBikoh8)
        Me.harPage.Controls.Add(Me.harBikoh7)
        Me.harPage.Controls.Add(Me.harBikoh6)
        Me.harPage.Controls.Add(Me.harBikoh5)
        Me.harPage.Controls.Add(Me.harBikoh4)
        Me.harPage.Controls.Add(Me.harBikoh3)
        Me.harPage.Controls.Add(Me.harBikoh2)
        Me.harPage.Controls.Add(Me.harKin1)
        Me.harPage.Controls.Add(Me.harBikoh1)
        Me.harPage.Controls.Add(Me.TextBox182)
        Me.harPage.Controls.Add(Me.TextBox181)
        Me.harPage.Controls.Add(Me.TextBox180)
        Me.harPage.Controls.Add(Me.TextBox179)
        Me.harPage.Controls.Add(Me.TextBox178)
        Me.harPage.Controls.Add(Me.TextBox177)
        Me.harPage.Controls.Add(Me.TextBox176)
        Me.harPage.Controls.Add(Me.TextBox175)
        Me.harPage.Controls.Add(Me.lbHarGyo8)
        Me.harPage.Controls.Add(Me.lbHarGyo7)
        Me.harPage.Controls.Add(Me.lbHarGyo6)
        Me.harPage.Controls.Add(Me.lbHarGyo5)
        Me.harPage.Controls.Add(Me.lbHarGyo4)
        Me.harPage.Controls.Add(Me.lbHarGyo3)
        Me.harPage.Controls.Add(Me.lbHarGyo2)
        Me.harPage.Controls.Add(Me.lbHarGyo1)
        Me.harPage.Controls.Add(Me.Label99)
        Me.harPage.Controls.Add(Me.Label98)
        Me.harPage.Controls.Add(Me.Label97)
        Me.harPage.Controls.Add(Me.Label96)
        Me.harPage.Location = New System.Drawing.Point(4, 22)
        Me.harPage.Name = "harPage"
        Me.harPage.Padding = New System.Windows.Forms.Padding(3)
        Me.harPage.Size = New System.Drawing.Size(806, 292)
        Me.harPage.TabIndex = 3
        Me.harPage.Text = "支払"
        '
        'harGp
        '
        Me.harGp.Controls.Add(Me.harTgBkName)
        Me.harGp.Controls.Add(Me.Label108)
        Me.harGp.Controls.Add(Me.harTgNo)
        Me.harGp.Controls.Add(Me.Label109)
        Me.harGp.Controls.Add(Me.Label110)
        Me.harGp.Controls.Add(Me.harTgDate)
        Me.harGp.ForeColor = System.Drawing.Color.Navy
        Me.harGp.Location = New System.Drawing.Point(14, 194)
        Me.harGp.Name = "harGp"
        Me.harGp.Size = New System.Drawing.Size(388, 76)
        Me.harGp.TabIndex = 132
        Me.harGp.TabStop = False
        Me.harGp.Text = "手形情報"
        '
        'harTgBkName
        '
        Me.harTgBkName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.harTgBkName.Location = New System.Drawing.Point(63, 46)
        Me.harTgBkName.MaxLength = 20
        Me.harTgBkName.Name = "harTgBkName"
        Me.harTgBkName.Size = New System.Drawing.Size(189, 19)
        Me.harTgBkName.TabIndex = 22
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.ForeColor = System.Drawing.Color.Black
        Me.Label108.Location = New System.Drawing.Point(4, 49)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(41, 12)
        Me.Label108.TabIndex = 104
        Me.Label108.Text = "銀行名"
        '
        'harTgNo
        '
        Me.harTgNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.harTgNo.Location = New System.Drawing.Point(252, 18)
        Me.harTgNo.MaxLength = 20
        Me.harTgNo.Name = "harTgNo"
        Me.harTgNo.Size = New System.Drawing.Size(101, 19)
        Me.harTgNo.TabIndex = 21
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.ForeColor = System.Drawing.Color.Black
        Me.Label109.Location = New System.Drawing.Point(183, 21)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(43, 12)
        Me.Label109.TabIndex = 102
        Me.Label109.Text = "手形No"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.ForeColor = System.Drawing.Color.Black
        Me.Label110.Location = New System.Drawing.Point(4, 21)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(53, 12)
        Me.Label110.TabIndex = 101
        Me.Label110.Text = "手形期日"
        '
        'harTgDate
        '
        Me.harTgDate.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.harTgDate.Location = New System.Drawing.Point(63, 18)
        Me.harTgDate.MaxLength = 10
        Me.harTgDate.Name = "harTgDate"
        Me.harTgDate.Size = New System.Drawing.Size(101, 19)
        Me.harTgDate.TabIndex = 20
        '
        'harKin8
        '
        Me.harKin8.Location = New System.Drawing.Point(271, 169)
        Me.harKin8.Name = "harKin8"
        Me.harKin8.Size = New System.Drawing.Size(89, 19)
        Me.harKin8.TabIndex = 19
        Me.harKin8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'harKin7
        '
        Me.harKin7.Location = New System.Drawing.Point(271, 149)
        Me.harKin7.Name = "harKin7"
        Me.harKin7.Size = New System.Drawing.Size(89, 19)
        Me.harKin7.TabIndex = 17
        Me.harKin7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'harKin6
        '
        Me.harKin6.Location = New System.Drawing.Point(271, 129)
        Me.harKin6.Name = "harKin6"
        Me.harKin6.Size = New System.Drawing.Size(89, 19)
        Me.harKin6.TabIndex = 15
        Me.harKin6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'harKin5
        '
        Me.harKin5.Location = New System.Drawing.Point(271, 109)
        Me.harKin5.Name = "harKin5"
        Me.harKin5.Size = New System.Drawing.Size(89, 19)
        Me.harKin5.TabIndex = 13
        Me.harKin5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'harKin4
        '
        Me.harKin4.Location = New System.Drawing.Point(271, 89)
        Me.harKin4.Name = "harKin4"
        Me.harKin4.Size = New System.Drawing.Size(89, 19)
        Me.harKin4.TabIndex = 11
        Me.harKin4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'harKin3
        '
        Me.harKin3.Location = New System.Drawing.Point(271, 69)
        Me.harKin3.Name = "harKin3"
        Me.harKin3.Size = New System.Drawing.Size(89, 19)
        Me.harKin3.TabIndex = 9
        Me.harKin3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'harKin2
        '
        Me.harKin2.Location = New System.Drawing.Point(271, 49)
        Me.harKin2.Name = "harKin2"
        Me.harKin2.Size = New System.Drawing.Size(89, 19)
        Me.harKin2.TabIndex = 7
        Me.harKin2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'harBikoh8
        '
        Me.harBikoh8.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.harBikoh8.Location = New System.Drawing.Point(114, 169)
        Me.harBikoh8.Name = "harBikoh8"
        Me.harBikoh8.Size = New System.Drawing.Size(157, 19)
        Me.harBikoh8.TabIndex = 18
        '
        'harBikoh7
        '
        Me.harBikoh7.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.harBikoh7.Location = New System.Drawing.Point(114, 149)
        Me.harBikoh7.Name = "harBikoh7"
        Me.harBikoh7.Size = New System.Drawing.Size(157, 19)
        Me.harBikoh7.TabIndex = 16
        '
        'harBikoh6
        '
        Me.harBikoh6.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.harBikoh6.Location = New System.Drawing.Point(114, 129)
        Me.harBikoh6.Name = "harBikoh6"
        Me.harBikoh6.Size = New System.Drawing.Size(157, 19)
        Me.harBikoh6.TabIndex = 14
        '
        'harBikoh5
        '
        Me.harBikoh5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.harBikoh5.Location = New System.Drawing.Point(114, 109)
        Me.harBikoh5.Name = "harBikoh5"
        Me.harBikoh5.Size = New System.Drawing.Size(157, 19)
        Me.harBikoh5.TabIndex = 12
        '
        'harBikoh4
        '
        Me.harBikoh4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.harBikoh4.Location = New System.Drawing.Point(114, 89)
        Me.harBikoh4.Name = "harBikoh4"
        Me.harBikoh4.Size = New System.Drawing.Size(157, 19)
        Me.harBikoh4.TabIndex = 10
        '
        'harBikoh3
        '
        Me.harBikoh3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.harBikoh3.Location = New System.Drawing.Point(114, 69)
        Me.harBikoh3.Name = "harBikoh3"
        Me.harBikoh3.Size = New System.Drawing.Size(157, 19)
        Me.harBikoh3.TabIndex = 8
        '
        'harBikoh2
        '
        Me.harBikoh2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.harBikoh2.Location = New System.Drawing.Point(114, 49)
        Me.harBikoh2.Name = "harBikoh2"
        Me.harBikoh2.Size = New System.Drawing.Size(157, 19)
        Me.harBikoh2.TabIndex = 6
        '
        'harKin1
        '
        Me.harKin1.Location = New System.Drawing.Point(271, 30)
        Me.harKin1.Name = "harKin1"
        Me.harKin1.Size = New System.Drawing.Size(89, 19)
        Me.harKin1.TabIndex = 5
        Me.harKin1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'harBikoh1
        '
        Me.harBikoh1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.harBikoh1.Location = New System.Drawing.Point(114, 30)
        Me.harBikoh1.Name = "harBikoh1"
        Me.harBikoh1.Size = New System.Drawing.Size(157, 19)
        Me.harBikoh1.TabIndex = 4
        '
        'TextBox182
        '
        Me.TextBox182.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox182.Location = New System.Drawing.Point(25, 169)
        Me.TextBox182.Name = "TextBox182"
        Me.TextBox182.Size = New System.Drawing.Size(89, 19)
        Me.TextBox182.TabIndex = 115
        Me.TextBox182.TabStop = False
        Me.TextBox182.Text = "調整"
        Me.TextBox182.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox181
        '
        Me.TextBox181.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox181.Location = New System.Drawing.Point(25, 149)
        Me.TextBox181.Name = "TextBox181"
        Me.TextBox181.Size = New System.Drawing.Size(89, 19)
        Me.TextBox181.TabIndex = 114
        Me.TextBox181.TabStop = False
        Me.TextBox181.Text = "値引"
        Me.TextBox181.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox180
        '
        Me.TextBox180.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox180.Location = New System.Drawing.Point(25, 129)
        Me.TextBox180.Name = "TextBox180"
        Me.TextBox180.Size = New System.Drawing.Size(89, 19)
        Me.TextBox180.TabIndex = 113
        Me.TextBox180.TabStop = False
        Me.TextBox180.Text = "相殺"
        Me.TextBox180.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox179
        '
        Me.TextBox179.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox179.Location = New System.Drawing.Point(25, 109)
        Me.TextBox179.Name = "TextBox179"
        Me.TextBox179.Size = New System.Drawing.Size(89, 19)
        Me.TextBox179.TabIndex = 112
        Me.TextBox179.TabStop = False
        Me.TextBox179.Text = "手形"
        Me.TextBox179.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox178
        '
        Me.TextBox178.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox178.Location = New System.Drawing.Point(25, 89)
        Me.TextBox178.Name = "TextBox178"
        Me.TextBox178.Size = New System.Drawing.Size(89, 19)
        Me.TextBox178.TabIndex = 111
        Me.TextBox178.TabStop = False
        Me.TextBox178.Text = "手数料"
        Me.TextBox178.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox177
        '
        Me.TextBox177.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox177.Location = New System.Drawing.Point(25, 69)
        Me.TextBox177.Name = "TextBox177"
        Me.TextBox177.Size = New System.Drawing.Size(89, 19)
        Me.TextBox177.TabIndex = 110
        Me.TextBox177.TabStop = False
        Me.TextBox177.Text = "振込"
        Me.TextBox177.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox176
        '
        Me.TextBox176.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox176.Location = New System.Drawing.Point(25, 49)
        Me.TextBox176.Name = "TextBox176"
        Me.TextBox176.Size = New System.Drawing.Size(89, 19)
        Me.TextBox176.TabIndex = 109
        Me.TextBox176.TabStop = False
        Me.TextBox176.Text = "小切手"
        Me.TextBox176.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox175
        '
        Me.TextBox175.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox175.Location = New System.Drawing.Point(25, 30)
        Me.TextBox175.Name = "TextBox175"
        Me.TextBox175.Size = New System.Drawing.Size(89, 19)
        Me.TextBox175.TabIndex = 108
        Me.TextBox175.TabStop = False
        Me.TextBox175.Text = "現金"
        Me.TextBox175.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbHarGyo8
        '
        Me.lbHarGyo8.AutoSize = True
        Me.lbHarGyo8.Location = New System.Drawing.Point(6, 176)
        Me.lbHarGyo8.Name = "lbHarGyo8"
        Me.lbHarGyo8.Size = New System.Drawing.Size(15, 12)
        Me.lbHarGyo8.TabIndex = 107
        Me.lbHarGyo8.Text = " 8"
        '
        'lbHarGyo7
        '
        Me.lbHarGyo7.AutoSize = True
        Me.lbHarGyo7.Location = New System.Drawing.Point(6, 156)
        Me.lbHarGyo7.Name = "lbHarGyo7"
        Me.lbHarGyo7.Size = New System.Drawing.Size(15, 12)
        Me.lbHarGyo7.TabIndex = 106
        Me.lbHarGyo7.Text = " 7"
        '
        'lbHarGyo6
        '
        Me.lbHarGyo6.AutoSize = True
        Me.lbHarGyo6.Location = New System.Drawing.Point(6, 136)
        Me.lbHarGyo6.Name = "lbHarGyo6"
        Me.lbHarGyo6.Size = New System.Drawing.Size(15, 12)
        Me.lbHarGyo6.TabIndex = 105
        Me.lbHarGyo6.Text = " 6"
        '
        'lbHarGyo5
        '
        Me.lbHarGyo5.AutoSize = True
        Me.lbHarGyo5.Location = New System.Drawing.Point(6, 116)
        Me.lbHarGyo5.Name = "lbHarGyo5"
        Me.lbHarGyo5.Size = New System.Drawing.Size(15, 12)
        Me.lbHarGyo5.TabIndex = 104
        Me.lbHarGyo5.Text = " 5"
        '
        'lbHarGyo4
        '
        Me.lbHarGyo4.AutoSize = True
        Me.lbHarGyo4.Location = New System.Drawing.Point(6, 96)
        Me.lbHarGyo4.Name = "lbHarGyo4"
        Me.lbHarGyo4.Size = New System.Drawing.Size(15, 12)
        Me.lbHarGyo4.TabIndex = 103
        Me.lbHarGyo4.Text = " 4"
        '
        'lbHarGyo3
        '
        Me.lbHarGyo3.AutoSize = True
        Me.lbHarGyo3.Location = New System.Drawing.Point(6, 76)
        Me.lbHarGyo3.Name = "lbHarGyo3"
        Me.lbHarGyo3.Size = New System.Drawing.Size(15, 12)
        Me.lbHarGyo3.TabIndex = 102
        Me.lbHarGyo3.Text = " 3"
        '
        'lbHarGyo2
        '
        Me.lbHarGyo2.AutoSize = True
        Me.lbHarGyo2.Location = New System.Drawing.Point(6, 56)
        Me.lbHarGyo2.Name = "lbHarGyo2"
        Me.lbHarGyo2.Size = New System.Drawing.Size(15, 12)
        Me.lbHarGyo2.TabIndex = 101
        Me.lbHarGyo2.Text = " 2"
        '
        'lbHarGyo1
        '
        Me.lbHarGyo1.AutoSize = True
        Me.lbHarGyo1.Location = New System.Drawing.Point(6, 37)
        Me.lbHarGyo1.Name = "lbHarGyo1"
        Me.lbHarGyo1.Size = New System.Drawing.Size(15, 12)
        Me.lbHarGyo1.TabIndex = 100
        Me.lbHarGyo1.Text = " 1"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(331, 15)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(29, 12)
        Me.Label99.TabIndex = 99
        Me.Label99.Text = "金額"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(120, 15)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(29, 12)
        Me.Label98.TabIndex = 77
        Me.Label98.Text = "備考"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(55, 15)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(29, 12)
        Me.Label97.TabIndex = 76
        Me.Label97.Text = "種別"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(6, 15)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(17, 12)
        Me.Label96.TabIndex = 45
        Me.Label96.Text = "行"
        '
        'syuPage
        '
        Me.syuPage.BackColor = System.Drawing.SystemColors.Control
        Me.syuPage.Controls.Add(Me.lbSyuGyo10)
        Me.syuPage.Controls.Add(Me.lbSyuGyo9)
        Me.syuPage.Controls.Add(Me.lbSyuGyo8)
        Me.syuPage.Controls.Add(Me.lbSyuGyo7)
        Me.syuPage.Controls.Add(Me.lbSyuGyo6)
        Me.syuPage.Controls.Add(Me.lbSyuGyo5)
        Me.syuPage.Controls.Add(Me.lbSyuGyo4)
        Me.syuPage.Controls.Add(Me.lbSyuGyo3)
        Me.syuPage.Controls.Add(Me.lbSyuGyo2)
        Me.syuPage.Controls.Add(Me.syuBikoh10)
        Me.syuPage.Controls.Add(Me.syuBikoh9)
        Me.syuPage.Controls.Add(Me.syuBikoh8)
        Me.syuPage.Controls.Add(Me.syuBikoh7)
        Me.syuPage.Controls.Add(Me.syuBikoh6)
        Me.syuPage.Controls.Add(Me.syuBikoh5)
        Me.syuPage.Controls.Add(Me.syuBikoh4)
        Me.syuPage.Controls.Add(Me.syuBikoh3)
        Me.syuPage.Controls.Add(Me.syuBikoh2)
        Me.syuPage.Controls.Add(Me.syuTana10)
        Me.syuPage.Controls.Add(Me.syuTana9)
        Me.syuPage.Controls.Add(Me.syuTana8)
        Me.syuPage.Controls.Add(Me.syuTana7)
        Me.syuPage.Controls.Add(Me.syuTana6)
        Me.syuPage.Controls.Add(Me.syuTana5)
        Me.syuPage.Controls.Add(Me.syuTana4)
        Me.syuPage.Controls.Add(Me.syuTana3)
        Me.syuPage.Controls.Add(Me.syuTana2)
        Me.syuPage.Controls.Add(Me.syuTan10)
        Me.syuPage.Controls.Add(Me.syuTan9)
        Me.syuPage.Controls.Add(Me.syuTan8)
        Me.syuPage.Controls.Add(Me.syuTan7)
        Me.syuPage.Controls.Add(Me.syuTan6)
        Me.syuPage.Controls.Add(Me.syuTan5)
        Me.syuPage.Controls.Add(Me.syuTan4)
        Me.syuPage.Controls.Add(Me.syuTan3)
        Me.syuPage.Controls.Add(Me.syuTan2)
        Me.syuPage.Controls.Add(Me.syuSu10)
        Me.syuPage.Controls.Add(Me.syuSu9)
        Me.syuPage.Controls.Add(Me.syuSu8)
        Me.syuPage.Controls.Add(Me.syuSu7)
        Me.syuPage.Controls.Add(Me.syuSu6)
        Me.syuPage.Controls.Add(Me.syuSu5)
        Me.syuPage.Controls.Add(Me.syuSu4)
        Me.syuPage.Controls.Add(Me.syuSu3)
        Me.syuPage.Controls.Add(Me.syuSu2)
        Me.syuPage.Controls.Add(Me.syuKikaku10)
        Me.syuPage.Controls.Add(Me.syuKikaku9)
        Me.syuPage.Controls.Add(Me.syuKikaku8)
        Me.syuPage.Controls.Add(Me.syuKikaku7)
        Me.syuPage.Controls.Add(Me.syuKikaku6)
        Me.syuPage.Controls.Add(Me.syuKikaku5)
        Me.syuPage.Controls.Add(Me.syuKikaku4)
        Me.syuPage.Controls.Add(Me.syuKikaku3)
        Me.syuPage.Controls.Add(Me.syuKikaku2)
        Me.syuPage.Controls.Add(Me.syuSyName10)
        Me.syuPage.Controls.Add(Me.syuSyName9)
        Me.syuPage.Controls.Add(Me.syuSyName8)
        Me.syuPage.Controls.Add(Me.syuSyName7)
        Me.syuPage.Controls.Add(Me.syuSyName6)
        Me.syuPage.Controls.Add(Me.syuSyName5)
        Me.syuPage.Controls.Add(Me.syuSyName4)
        Me.syuPage.Controls.Add(Me.syuSyName3)
        Me.syuPage.Controls.Add(Me.syuSyName2)
        Me.syuPage.Controls.Add(Me.syuSyCode10)
        Me.syuPage.Controls.Add(Me.syuSyCode9)
        Me.syuPage.Controls.Add(Me.syuSyCode8)
        Me.syuPage.Controls.Add(Me.syuSyCode7)
        Me.syuPage.Controls.Add(Me.syuSyCode6)
        Me.syuPage.Controls.Add(Me.syuSyCode5)
        Me.syuPage.Controls.Add(Me.syuSyCode4)
        Me.syuPage.Controls.Add(Me.syuSyCode3)
        Me.syuPage.Controls.Add(Me.syuSyCode2)
        Me.syuPage.Controls.Add(Me.lbSyuGyo1)
        Me.syuPage.Controls.Add(Me.Label12)
        Me.syuPage.Controls.Add(Me.Label11)
        Me.syuPage.Controls.Add(Me.Label2)
        Me.syuPage.Controls.Add(Me.Label53)
        Me.syuPage.Controls.Add(Me.Label1)
        Me.syuPage.Controls.Add(Me.Label51)
        Me.syuPage.Controls.Add(Me.Label50)
        Me.syuPage.Controls.Add(Me.Label39)
        Me.syuPage.Controls.Add(Me.syuBikoh1)
        Me.syuPage.Controls.Add(Me.syuTana1)
        Me.syuPage.Controls.Add(Me.syuTan1)
        Me.syuPage.Controls.Add(Me.syuSu1)
        Me.syuPage.Controls.Add(Me.syuKikaku1)
        Me.syuPage.Controls.Add(Me.syuSyName1)
        Me.syuPage.Controls.Add(Me.syuSyCode1)
        Me.syuPage.Location = New System.Drawing.Point(4, 22)
        Me.syuPage.Name = "syuPage"
        Me.syuPage.Padding = New System.Windows.Forms.Padding(3)
        Me.syuPage.Size = New System.Drawing.Size(806, 292)
        Me.syuPage.TabIndex = 4
        Me.syuPage.Text = "出庫"
        '
        'lbSyuGyo10
        '
        Me.lbSyuGyo10.AutoSize = True
        Me.lbSyuGyo10.Location = New System.Drawing.Point(2, 202)
        Me.lbSyuGyo10.Name = "lbSyuGyo10"
        Me.lbSyuGyo10.Size = New System.Drawing.Size(21, 12)
        Me.lbSyuGyo10.TabIndex = 205
        Me.lbSyuGyo10.Text = " 10"
        '
        'lbSyuGyo9
        '
        Me.lbSyuGyo9.AutoSize = True
        Me.lbSyuGyo9.Location = New System.Drawing.Point(6, 183)
        Me.lbSyuGyo9.Name = "lbSyuGyo9"
        Me.lbSyuGyo9.Size = New System.Drawing.Size(15, 12)
        Me.lbSyuGyo9.TabIndex = 204
        Me.lbSyuGyo9.Text = " 9"
    End Sub

End Class
