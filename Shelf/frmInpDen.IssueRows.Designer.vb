Partial Class frmInpDen
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'lbSyuGyo8
        '
        Me.lbSyuGyo8.AutoSize = True
        Me.lbSyuGyo8.Location = New System.Drawing.Point(6, 164)
        Me.lbSyuGyo8.Name = "lbSyuGyo8"
        Me.lbSyuGyo8.Size = New System.Drawing.Size(15, 12)
        Me.lbSyuGyo8.TabIndex = 203
        Me.lbSyuGyo8.Text = " 8"
        '
        'lbSyuGyo7
        '
        Me.lbSyuGyo7.AutoSize = True
        Me.lbSyuGyo7.Location = New System.Drawing.Point(6, 145)
        Me.lbSyuGyo7.Name = "lbSyuGyo7"
        Me.lbSyuGyo7.Size = New System.Drawing.Size(15, 12)
        Me.lbSyuGyo7.TabIndex = 202
        Me.lbSyuGyo7.Text = " 7"
        '
        'lbSyuGyo6
        '
        Me.lbSyuGyo6.AutoSize = True
        Me.lbSyuGyo6.Location = New System.Drawing.Point(6, 126)
        Me.lbSyuGyo6.Name = "lbSyuGyo6"
        Me.lbSyuGyo6.Size = New System.Drawing.Size(15, 12)
        Me.lbSyuGyo6.TabIndex = 201
        Me.lbSyuGyo6.Text = " 6"
        '
        'lbSyuGyo5
        '
        Me.lbSyuGyo5.AutoSize = True
        Me.lbSyuGyo5.Location = New System.Drawing.Point(6, 107)
        Me.lbSyuGyo5.Name = "lbSyuGyo5"
        Me.lbSyuGyo5.Size = New System.Drawing.Size(15, 12)
        Me.lbSyuGyo5.TabIndex = 200
        Me.lbSyuGyo5.Text = " 5"
        '
        'lbSyuGyo4
        '
        Me.lbSyuGyo4.AutoSize = True
        Me.lbSyuGyo4.Location = New System.Drawing.Point(6, 88)
        Me.lbSyuGyo4.Name = "lbSyuGyo4"
        Me.lbSyuGyo4.Size = New System.Drawing.Size(15, 12)
        Me.lbSyuGyo4.TabIndex = 199
        Me.lbSyuGyo4.Text = " 4"
        '
        'lbSyuGyo3
        '
        Me.lbSyuGyo3.AutoSize = True
        Me.lbSyuGyo3.Location = New System.Drawing.Point(6, 69)
        Me.lbSyuGyo3.Name = "lbSyuGyo3"
        Me.lbSyuGyo3.Size = New System.Drawing.Size(15, 12)
        Me.lbSyuGyo3.TabIndex = 198
        Me.lbSyuGyo3.Text = " 3"
        '
        'lbSyuGyo2
        '
        Me.lbSyuGyo2.AutoSize = True
        Me.lbSyuGyo2.Location = New System.Drawing.Point(6, 50)
        Me.lbSyuGyo2.Name = "lbSyuGyo2"
        Me.lbSyuGyo2.Size = New System.Drawing.Size(15, 12)
        Me.lbSyuGyo2.TabIndex = 197
        Me.lbSyuGyo2.Text = " 2"
        '
        'syuBikoh10
        '
        Me.syuBikoh10.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.syuBikoh10.Location = New System.Drawing.Point(583, 199)
        Me.syuBikoh10.MaxLength = 20
        Me.syuBikoh10.Name = "syuBikoh10"
        Me.syuBikoh10.Size = New System.Drawing.Size(206, 19)
        Me.syuBikoh10.TabIndex = 63
        '
        'syuBikoh9
        '
        Me.syuBikoh9.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.syuBikoh9.Location = New System.Drawing.Point(583, 180)
        Me.syuBikoh9.MaxLength = 20
        Me.syuBikoh9.Name = "syuBikoh9"
        Me.syuBikoh9.Size = New System.Drawing.Size(206, 19)
        Me.syuBikoh9.TabIndex = 57
        '
        'syuBikoh8
        '
        Me.syuBikoh8.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.syuBikoh8.Location = New System.Drawing.Point(583, 161)
        Me.syuBikoh8.MaxLength = 20
        Me.syuBikoh8.Name = "syuBikoh8"
        Me.syuBikoh8.Size = New System.Drawing.Size(206, 19)
        Me.syuBikoh8.TabIndex = 51
        '
        'syuBikoh7
        '
        Me.syuBikoh7.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.syuBikoh7.Location = New System.Drawing.Point(583, 142)
        Me.syuBikoh7.MaxLength = 20
        Me.syuBikoh7.Name = "syuBikoh7"
        Me.syuBikoh7.Size = New System.Drawing.Size(206, 19)
        Me.syuBikoh7.TabIndex = 45
        '
        'syuBikoh6
        '
        Me.syuBikoh6.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.syuBikoh6.Location = New System.Drawing.Point(583, 123)
        Me.syuBikoh6.MaxLength = 20
        Me.syuBikoh6.Name = "syuBikoh6"
        Me.syuBikoh6.Size = New System.Drawing.Size(206, 19)
        Me.syuBikoh6.TabIndex = 39
        '
        'syuBikoh5
        '
        Me.syuBikoh5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.syuBikoh5.Location = New System.Drawing.Point(583, 104)
        Me.syuBikoh5.MaxLength = 20
        Me.syuBikoh5.Name = "syuBikoh5"
        Me.syuBikoh5.Size = New System.Drawing.Size(206, 19)
        Me.syuBikoh5.TabIndex = 33
        '
        'syuBikoh4
        '
        Me.syuBikoh4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.syuBikoh4.Location = New System.Drawing.Point(583, 85)
        Me.syuBikoh4.MaxLength = 20
        Me.syuBikoh4.Name = "syuBikoh4"
        Me.syuBikoh4.Size = New System.Drawing.Size(206, 19)
        Me.syuBikoh4.TabIndex = 27
        '
        'syuBikoh3
        '
        Me.syuBikoh3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.syuBikoh3.Location = New System.Drawing.Point(583, 66)
        Me.syuBikoh3.MaxLength = 20
        Me.syuBikoh3.Name = "syuBikoh3"
        Me.syuBikoh3.Size = New System.Drawing.Size(206, 19)
        Me.syuBikoh3.TabIndex = 21
        '
        'syuBikoh2
        '
        Me.syuBikoh2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.syuBikoh2.Location = New System.Drawing.Point(583, 47)
        Me.syuBikoh2.MaxLength = 20
        Me.syuBikoh2.Name = "syuBikoh2"
        Me.syuBikoh2.Size = New System.Drawing.Size(206, 19)
        Me.syuBikoh2.TabIndex = 15
        '
        'syuTana10
        '
        Me.syuTana10.Location = New System.Drawing.Point(536, 199)
        Me.syuTana10.Name = "syuTana10"
        Me.syuTana10.ReadOnly = True
        Me.syuTana10.Size = New System.Drawing.Size(47, 19)
        Me.syuTana10.TabIndex = 187
        Me.syuTana10.TabStop = False
        '
        'syuTana9
        '
        Me.syuTana9.Location = New System.Drawing.Point(536, 180)
        Me.syuTana9.Name = "syuTana9"
        Me.syuTana9.ReadOnly = True
        Me.syuTana9.Size = New System.Drawing.Size(47, 19)
        Me.syuTana9.TabIndex = 186
        Me.syuTana9.TabStop = False
        '
        'syuTana8
        '
        Me.syuTana8.Location = New System.Drawing.Point(536, 161)
        Me.syuTana8.Name = "syuTana8"
        Me.syuTana8.ReadOnly = True
        Me.syuTana8.Size = New System.Drawing.Size(47, 19)
        Me.syuTana8.TabIndex = 185
        Me.syuTana8.TabStop = False
        '
        'syuTana7
        '
        Me.syuTana7.Location = New System.Drawing.Point(536, 142)
        Me.syuTana7.Name = "syuTana7"
        Me.syuTana7.ReadOnly = True
        Me.syuTana7.Size = New System.Drawing.Size(47, 19)
        Me.syuTana7.TabIndex = 184
        Me.syuTana7.TabStop = False
        '
        'syuTana6
        '
        Me.syuTana6.Location = New System.Drawing.Point(536, 123)
        Me.syuTana6.Name = "syuTana6"
        Me.syuTana6.ReadOnly = True
        Me.syuTana6.Size = New System.Drawing.Size(47, 19)
        Me.syuTana6.TabIndex = 183
        Me.syuTana6.TabStop = False
        '
        'syuTana5
        '
        Me.syuTana5.Location = New System.Drawing.Point(536, 104)
        Me.syuTana5.Name = "syuTana5"
        Me.syuTana5.ReadOnly = True
        Me.syuTana5.Size = New System.Drawing.Size(47, 19)
        Me.syuTana5.TabIndex = 182
        Me.syuTana5.TabStop = False
        '
        'syuTana4
        '
        Me.syuTana4.Location = New System.Drawing.Point(536, 85)
        Me.syuTana4.Name = "syuTana4"
        Me.syuTana4.ReadOnly = True
        Me.syuTana4.Size = New System.Drawing.Size(47, 19)
        Me.syuTana4.TabIndex = 181
        Me.syuTana4.TabStop = False
        '
        'syuTana3
        '
        Me.syuTana3.Location = New System.Drawing.Point(536, 66)
        Me.syuTana3.Name = "syuTana3"
        Me.syuTana3.ReadOnly = True
        Me.syuTana3.Size = New System.Drawing.Size(47, 19)
        Me.syuTana3.TabIndex = 180
        Me.syuTana3.TabStop = False
        '
        'syuTana2
        '
        Me.syuTana2.Location = New System.Drawing.Point(536, 47)
        Me.syuTana2.Name = "syuTana2"
        Me.syuTana2.ReadOnly = True
        Me.syuTana2.Size = New System.Drawing.Size(47, 19)
        Me.syuTana2.TabIndex = 179
        Me.syuTana2.TabStop = False
        '
        'syuTan10
        '
        Me.syuTan10.Location = New System.Drawing.Point(497, 199)
        Me.syuTan10.Name = "syuTan10"
        Me.syuTan10.Size = New System.Drawing.Size(39, 19)
        Me.syuTan10.TabIndex = 62
        Me.syuTan10.TabStop = False
        '
        'syuTan9
        '
        Me.syuTan9.Location = New System.Drawing.Point(497, 180)
        Me.syuTan9.Name = "syuTan9"
        Me.syuTan9.Size = New System.Drawing.Size(39, 19)
        Me.syuTan9.TabIndex = 56
        Me.syuTan9.TabStop = False
        '
        'syuTan8
        '
        Me.syuTan8.Location = New System.Drawing.Point(497, 161)
        Me.syuTan8.Name = "syuTan8"
        Me.syuTan8.Size = New System.Drawing.Size(39, 19)
        Me.syuTan8.TabIndex = 50
        Me.syuTan8.TabStop = False
        '
        'syuTan7
        '
        Me.syuTan7.Location = New System.Drawing.Point(497, 142)
        Me.syuTan7.Name = "syuTan7"
        Me.syuTan7.Size = New System.Drawing.Size(39, 19)
        Me.syuTan7.TabIndex = 44
        Me.syuTan7.TabStop = False
        '
        'syuTan6
        '
        Me.syuTan6.Location = New System.Drawing.Point(497, 123)
        Me.syuTan6.Name = "syuTan6"
        Me.syuTan6.Size = New System.Drawing.Size(39, 19)
        Me.syuTan6.TabIndex = 38
        Me.syuTan6.TabStop = False
        '
        'syuTan5
        '
        Me.syuTan5.Location = New System.Drawing.Point(497, 104)
        Me.syuTan5.Name = "syuTan5"
        Me.syuTan5.Size = New System.Drawing.Size(39, 19)
        Me.syuTan5.TabIndex = 32
        Me.syuTan5.TabStop = False
        '
        'syuTan4
        '
        Me.syuTan4.Location = New System.Drawing.Point(497, 85)
        Me.syuTan4.Name = "syuTan4"
        Me.syuTan4.Size = New System.Drawing.Size(39, 19)
        Me.syuTan4.TabIndex = 26
        Me.syuTan4.TabStop = False
        '
        'syuTan3
        '
        Me.syuTan3.Location = New System.Drawing.Point(497, 66)
        Me.syuTan3.Name = "syuTan3"
        Me.syuTan3.Size = New System.Drawing.Size(39, 19)
        Me.syuTan3.TabIndex = 20
        Me.syuTan3.TabStop = False
        '
        'syuTan2
        '
        Me.syuTan2.Location = New System.Drawing.Point(497, 47)
        Me.syuTan2.Name = "syuTan2"
        Me.syuTan2.Size = New System.Drawing.Size(39, 19)
        Me.syuTan2.TabIndex = 14
        Me.syuTan2.TabStop = False
        '
        'syuSu10
        '
        Me.syuSu10.Location = New System.Drawing.Point(451, 199)
        Me.syuSu10.Name = "syuSu10"
        Me.syuSu10.Size = New System.Drawing.Size(46, 19)
        Me.syuSu10.TabIndex = 61
        Me.syuSu10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSu9
        '
        Me.syuSu9.Location = New System.Drawing.Point(451, 180)
        Me.syuSu9.Name = "syuSu9"
        Me.syuSu9.Size = New System.Drawing.Size(46, 19)
        Me.syuSu9.TabIndex = 55
        Me.syuSu9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSu8
        '
        Me.syuSu8.Location = New System.Drawing.Point(451, 161)
        Me.syuSu8.Name = "syuSu8"
        Me.syuSu8.Size = New System.Drawing.Size(46, 19)
        Me.syuSu8.TabIndex = 49
        Me.syuSu8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSu7
        '
        Me.syuSu7.Location = New System.Drawing.Point(451, 142)
        Me.syuSu7.Name = "syuSu7"
        Me.syuSu7.Size = New System.Drawing.Size(46, 19)
        Me.syuSu7.TabIndex = 43
        Me.syuSu7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSu6
        '
        Me.syuSu6.Location = New System.Drawing.Point(451, 123)
        Me.syuSu6.Name = "syuSu6"
        Me.syuSu6.Size = New System.Drawing.Size(46, 19)
        Me.syuSu6.TabIndex = 37
        Me.syuSu6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSu5
        '
        Me.syuSu5.Location = New System.Drawing.Point(451, 104)
        Me.syuSu5.Name = "syuSu5"
        Me.syuSu5.Size = New System.Drawing.Size(46, 19)
        Me.syuSu5.TabIndex = 31
        Me.syuSu5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSu4
        '
        Me.syuSu4.Location = New System.Drawing.Point(451, 85)
        Me.syuSu4.Name = "syuSu4"
        Me.syuSu4.Size = New System.Drawing.Size(46, 19)
        Me.syuSu4.TabIndex = 25
        Me.syuSu4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSu3
        '
        Me.syuSu3.Location = New System.Drawing.Point(451, 66)
        Me.syuSu3.Name = "syuSu3"
        Me.syuSu3.Size = New System.Drawing.Size(46, 19)
        Me.syuSu3.TabIndex = 19
        Me.syuSu3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSu2
        '
        Me.syuSu2.Location = New System.Drawing.Point(451, 47)
        Me.syuSu2.Name = "syuSu2"
        Me.syuSu2.Size = New System.Drawing.Size(46, 19)
        Me.syuSu2.TabIndex = 13
        Me.syuSu2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuKikaku10
        '
        Me.syuKikaku10.Location = New System.Drawing.Point(338, 199)
        Me.syuKikaku10.Name = "syuKikaku10"
        Me.syuKikaku10.Size = New System.Drawing.Size(113, 19)
        Me.syuKikaku10.TabIndex = 60
        '
        'syuKikaku9
        '
        Me.syuKikaku9.Location = New System.Drawing.Point(338, 180)
        Me.syuKikaku9.Name = "syuKikaku9"
        Me.syuKikaku9.Size = New System.Drawing.Size(113, 19)
        Me.syuKikaku9.TabIndex = 54
        '
        'syuKikaku8
        '
        Me.syuKikaku8.Location = New System.Drawing.Point(338, 161)
        Me.syuKikaku8.Name = "syuKikaku8"
        Me.syuKikaku8.Size = New System.Drawing.Size(113, 19)
        Me.syuKikaku8.TabIndex = 48
        '
        'syuKikaku7
        '
        Me.syuKikaku7.Location = New System.Drawing.Point(338, 142)
        Me.syuKikaku7.Name = "syuKikaku7"
        Me.syuKikaku7.Size = New System.Drawing.Size(113, 19)
        Me.syuKikaku7.TabIndex = 42
        '
        'syuKikaku6
        '
        Me.syuKikaku6.Location = New System.Drawing.Point(338, 123)
        Me.syuKikaku6.Name = "syuKikaku6"
        Me.syuKikaku6.Size = New System.Drawing.Size(113, 19)
        Me.syuKikaku6.TabIndex = 36
        '
        'syuKikaku5
        '
        Me.syuKikaku5.Location = New System.Drawing.Point(338, 104)
        Me.syuKikaku5.Name = "syuKikaku5"
        Me.syuKikaku5.Size = New System.Drawing.Size(113, 19)
        Me.syuKikaku5.TabIndex = 30
        '
        'syuKikaku4
        '
        Me.syuKikaku4.Location = New System.Drawing.Point(338, 85)
        Me.syuKikaku4.Name = "syuKikaku4"
        Me.syuKikaku4.Size = New System.Drawing.Size(113, 19)
        Me.syuKikaku4.TabIndex = 24
        '
        'syuKikaku3
        '
        Me.syuKikaku3.Location = New System.Drawing.Point(338, 66)
        Me.syuKikaku3.Name = "syuKikaku3"
        Me.syuKikaku3.Size = New System.Drawing.Size(113, 19)
        Me.syuKikaku3.TabIndex = 18
        '
        'syuKikaku2
        '
        Me.syuKikaku2.Location = New System.Drawing.Point(338, 47)
        Me.syuKikaku2.Name = "syuKikaku2"
        Me.syuKikaku2.Size = New System.Drawing.Size(113, 19)
        Me.syuKikaku2.TabIndex = 12
        '
        'syuSyName10
        '
        Me.syuSyName10.Location = New System.Drawing.Point(113, 199)
        Me.syuSyName10.Name = "syuSyName10"
        Me.syuSyName10.Size = New System.Drawing.Size(225, 19)
        Me.syuSyName10.TabIndex = 59
        '
        'syuSyName9
        '
        Me.syuSyName9.Location = New System.Drawing.Point(113, 180)
        Me.syuSyName9.Name = "syuSyName9"
        Me.syuSyName9.Size = New System.Drawing.Size(225, 19)
        Me.syuSyName9.TabIndex = 53
        '
        'syuSyName8
        '
        Me.syuSyName8.Location = New System.Drawing.Point(113, 161)
        Me.syuSyName8.Name = "syuSyName8"
        Me.syuSyName8.Size = New System.Drawing.Size(225, 19)
        Me.syuSyName8.TabIndex = 47
        '
        'syuSyName7
        '
        Me.syuSyName7.Location = New System.Drawing.Point(113, 142)
        Me.syuSyName7.Name = "syuSyName7"
        Me.syuSyName7.Size = New System.Drawing.Size(225, 19)
        Me.syuSyName7.TabIndex = 41
        '
        'syuSyName6
        '
        Me.syuSyName6.Location = New System.Drawing.Point(113, 123)
        Me.syuSyName6.Name = "syuSyName6"
        Me.syuSyName6.Size = New System.Drawing.Size(225, 19)
        Me.syuSyName6.TabIndex = 35
        '
        'syuSyName5
        '
        Me.syuSyName5.Location = New System.Drawing.Point(113, 104)
        Me.syuSyName5.Name = "syuSyName5"
        Me.syuSyName5.Size = New System.Drawing.Size(225, 19)
        Me.syuSyName5.TabIndex = 29
        '
        'syuSyName4
        '
        Me.syuSyName4.Location = New System.Drawing.Point(113, 85)
        Me.syuSyName4.Name = "syuSyName4"
        Me.syuSyName4.Size = New System.Drawing.Size(225, 19)
        Me.syuSyName4.TabIndex = 23
        '
        'syuSyName3
        '
        Me.syuSyName3.Location = New System.Drawing.Point(113, 66)
        Me.syuSyName3.Name = "syuSyName3"
        Me.syuSyName3.Size = New System.Drawing.Size(225, 19)
        Me.syuSyName3.TabIndex = 17
        '
        'syuSyName2
        '
        Me.syuSyName2.Location = New System.Drawing.Point(113, 47)
        Me.syuSyName2.Name = "syuSyName2"
        Me.syuSyName2.Size = New System.Drawing.Size(225, 19)
        Me.syuSyName2.TabIndex = 11
        '
        'syuSyCode10
        '
        Me.syuSyCode10.Location = New System.Drawing.Point(24, 199)
        Me.syuSyCode10.Name = "syuSyCode10"
        Me.syuSyCode10.Size = New System.Drawing.Size(89, 19)
        Me.syuSyCode10.TabIndex = 58
        Me.syuSyCode10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSyCode9
        '
        Me.syuSyCode9.Location = New System.Drawing.Point(24, 180)
        Me.syuSyCode9.Name = "syuSyCode9"
        Me.syuSyCode9.Size = New System.Drawing.Size(89, 19)
        Me.syuSyCode9.TabIndex = 52
        Me.syuSyCode9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSyCode8
        '
        Me.syuSyCode8.Location = New System.Drawing.Point(24, 161)
        Me.syuSyCode8.Name = "syuSyCode8"
        Me.syuSyCode8.Size = New System.Drawing.Size(89, 19)
        Me.syuSyCode8.TabIndex = 46
        Me.syuSyCode8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSyCode7
        '
        Me.syuSyCode7.Location = New System.Drawing.Point(24, 142)
        Me.syuSyCode7.Name = "syuSyCode7"
        Me.syuSyCode7.Size = New System.Drawing.Size(89, 19)
        Me.syuSyCode7.TabIndex = 40
        Me.syuSyCode7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSyCode6
        '
        Me.syuSyCode6.Location = New System.Drawing.Point(24, 123)
        Me.syuSyCode6.Name = "syuSyCode6"
        Me.syuSyCode6.Size = New System.Drawing.Size(89, 19)
        Me.syuSyCode6.TabIndex = 34
        Me.syuSyCode6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSyCode5
        '
        Me.syuSyCode5.Location = New System.Drawing.Point(24, 104)
        Me.syuSyCode5.Name = "syuSyCode5"
        Me.syuSyCode5.Size = New System.Drawing.Size(89, 19)
        Me.syuSyCode5.TabIndex = 28
        Me.syuSyCode5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSyCode4
        '
        Me.syuSyCode4.Location = New System.Drawing.Point(24, 85)
        Me.syuSyCode4.Name = "syuSyCode4"
        Me.syuSyCode4.Size = New System.Drawing.Size(89, 19)
        Me.syuSyCode4.TabIndex = 22
        Me.syuSyCode4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSyCode3
        '
        Me.syuSyCode3.Location = New System.Drawing.Point(24, 66)
        Me.syuSyCode3.Name = "syuSyCode3"
        Me.syuSyCode3.Size = New System.Drawing.Size(89, 19)
        Me.syuSyCode3.TabIndex = 16
        Me.syuSyCode3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuSyCode2
        '
        Me.syuSyCode2.Location = New System.Drawing.Point(24, 47)
        Me.syuSyCode2.Name = "syuSyCode2"
        Me.syuSyCode2.Size = New System.Drawing.Size(89, 19)
        Me.syuSyCode2.TabIndex = 10
        Me.syuSyCode2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbSyuGyo1
        '
        Me.lbSyuGyo1.AutoSize = True
        Me.lbSyuGyo1.Location = New System.Drawing.Point(6, 31)
        Me.lbSyuGyo1.Name = "lbSyuGyo1"
        Me.lbSyuGyo1.Size = New System.Drawing.Size(15, 12)
        Me.lbSyuGyo1.TabIndex = 133
        Me.lbSyuGyo1.Text = " 1"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(587, 13)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.TabIndex = 132
        Me.Label12.Text = "備考"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(534, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 121
        Me.Label11.Text = "棚番"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(499, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 118
        Me.Label2.Text = "単位"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(469, 13)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(29, 12)
        Me.Label53.TabIndex = 117
        Me.Label53.Text = "数量"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(336, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 116
        Me.Label1.Text = "規格"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(119, 13)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(41, 12)
        Me.Label51.TabIndex = 115
        Me.Label51.Text = "商品名"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(57, 13)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(56, 12)
        Me.Label50.TabIndex = 114
        Me.Label50.Text = "商品コード"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(6, 13)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(17, 12)
        Me.Label39.TabIndex = 113
        Me.Label39.Text = "行"
        '
        'syuBikoh1
        '
        Me.syuBikoh1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.syuBikoh1.Location = New System.Drawing.Point(583, 28)
        Me.syuBikoh1.MaxLength = 20
        Me.syuBikoh1.Name = "syuBikoh1"
        Me.syuBikoh1.Size = New System.Drawing.Size(206, 19)
        Me.syuBikoh1.TabIndex = 9
        '
        'syuTana1
        '
        Me.syuTana1.Location = New System.Drawing.Point(536, 28)
        Me.syuTana1.Name = "syuTana1"
        Me.syuTana1.ReadOnly = True
        Me.syuTana1.Size = New System.Drawing.Size(47, 19)
        Me.syuTana1.TabIndex = 111
        Me.syuTana1.TabStop = False
        '
        'syuTan1
        '
        Me.syuTan1.Location = New System.Drawing.Point(497, 28)
        Me.syuTan1.Name = "syuTan1"
        Me.syuTan1.Size = New System.Drawing.Size(39, 19)
        Me.syuTan1.TabIndex = 8
        Me.syuTan1.TabStop = False
        '
        'syuSu1
        '
        Me.syuSu1.Location = New System.Drawing.Point(451, 28)
        Me.syuSu1.Name = "syuSu1"
        Me.syuSu1.Size = New System.Drawing.Size(46, 19)
        Me.syuSu1.TabIndex = 7
        Me.syuSu1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syuKikaku1
        '
        Me.syuKikaku1.Location = New System.Drawing.Point(338, 28)
        Me.syuKikaku1.Name = "syuKikaku1"
        Me.syuKikaku1.Size = New System.Drawing.Size(113, 19)
        Me.syuKikaku1.TabIndex = 6
        '
        'syuSyName1
        '
        Me.syuSyName1.Location = New System.Drawing.Point(113, 28)
        Me.syuSyName1.Name = "syuSyName1"
        Me.syuSyName1.Size = New System.Drawing.Size(225, 19)
        Me.syuSyName1.TabIndex = 5
        '
        'syuSyCode1
        '
        Me.syuSyCode1.Location = New System.Drawing.Point(24, 28)
        Me.syuSyCode1.Name = "syuSyCode1"
        Me.syuSyCode1.Size = New System.Drawing.Size(89, 19)
        Me.syuSyCode1.TabIndex = 4
        Me.syuSyCode1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(653, 15)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 12)
        Me.Label20.TabIndex = 77
        Me.Label20.Text = "金額"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(585, 15)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 12)
        Me.Label21.TabIndex = 77
        Me.Label21.Text = "単価"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox71
        '
        Me.TextBox71.Location = New System.Drawing.Point(614, 209)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Size = New System.Drawing.Size(68, 19)
        Me.TextBox71.TabIndex = 96
        Me.TextBox71.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox72
        '
        Me.TextBox72.Location = New System.Drawing.Point(614, 189)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.Size = New System.Drawing.Size(68, 19)
        Me.TextBox72.TabIndex = 95
        Me.TextBox72.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox73
        '
        Me.TextBox73.Location = New System.Drawing.Point(614, 169)
        Me.TextBox73.Name = "TextBox73"
        Me.TextBox73.Size = New System.Drawing.Size(68, 19)
        Me.TextBox73.TabIndex = 94
        Me.TextBox73.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox74
        '
        Me.TextBox74.Location = New System.Drawing.Point(614, 149)
        Me.TextBox74.Name = "TextBox74"
        Me.TextBox74.Size = New System.Drawing.Size(68, 19)
        Me.TextBox74.TabIndex = 93
        Me.TextBox74.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox75
        '
        Me.TextBox75.Location = New System.Drawing.Point(614, 129)
        Me.TextBox75.Name = "TextBox75"
        Me.TextBox75.Size = New System.Drawing.Size(68, 19)
        Me.TextBox75.TabIndex = 92
        Me.TextBox75.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox76
        '
        Me.TextBox76.Location = New System.Drawing.Point(614, 109)
        Me.TextBox76.Name = "TextBox76"
        Me.TextBox76.Size = New System.Drawing.Size(68, 19)
        Me.TextBox76.TabIndex = 91
        Me.TextBox76.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox77
        '
        Me.TextBox77.Location = New System.Drawing.Point(614, 89)
        Me.TextBox77.Name = "TextBox77"
        Me.TextBox77.Size = New System.Drawing.Size(68, 19)
        Me.TextBox77.TabIndex = 90
        Me.TextBox77.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox78
        '
        Me.TextBox78.Location = New System.Drawing.Point(614, 69)
        Me.TextBox78.Name = "TextBox78"
        Me.TextBox78.Size = New System.Drawing.Size(68, 19)
        Me.TextBox78.TabIndex = 89
        Me.TextBox78.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox79
        '
        Me.TextBox79.Location = New System.Drawing.Point(614, 49)
        Me.TextBox79.Name = "TextBox79"
        Me.TextBox79.Size = New System.Drawing.Size(68, 19)
        Me.TextBox79.TabIndex = 88
        Me.TextBox79.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox80
        '
        Me.TextBox80.Location = New System.Drawing.Point(614, 30)
        Me.TextBox80.Name = "TextBox80"
        Me.TextBox80.Size = New System.Drawing.Size(68, 19)
        Me.TextBox80.TabIndex = 87
        Me.TextBox80.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox81
        '
        Me.TextBox81.Location = New System.Drawing.Point(546, 209)
        Me.TextBox81.Name = "TextBox81"
        Me.TextBox81.Size = New System.Drawing.Size(68, 19)
        Me.TextBox81.TabIndex = 86
        Me.TextBox81.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox82
        '
        Me.TextBox82.Location = New System.Drawing.Point(546, 189)
        Me.TextBox82.Name = "TextBox82"
        Me.TextBox82.Size = New System.Drawing.Size(68, 19)
        Me.TextBox82.TabIndex = 85
        Me.TextBox82.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox83
        '
        Me.TextBox83.Location = New System.Drawing.Point(546, 169)
        Me.TextBox83.Name = "TextBox83"
        Me.TextBox83.Size = New System.Drawing.Size(68, 19)
        Me.TextBox83.TabIndex = 84
        Me.TextBox83.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox84
        '
        Me.TextBox84.Location = New System.Drawing.Point(546, 149)
        Me.TextBox84.Name = "TextBox84"
        Me.TextBox84.Size = New System.Drawing.Size(68, 19)
        Me.TextBox84.TabIndex = 83
        Me.TextBox84.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox85
        '
        Me.TextBox85.Location = New System.Drawing.Point(546, 129)
        Me.TextBox85.Name = "TextBox85"
        Me.TextBox85.Size = New System.Drawing.Size(68, 19)
        Me.TextBox85.TabIndex = 82
        Me.TextBox85.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox86
        '
        Me.TextBox86.Location = New System.Drawing.Point(546, 109)
        Me.TextBox86.Name = "TextBox86"
        Me.TextBox86.Size = New System.Drawing.Size(68, 19)
        Me.TextBox86.TabIndex = 81
        Me.TextBox86.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox87
        '
        Me.TextBox87.Location = New System.Drawing.Point(546, 89)
        Me.TextBox87.Name = "TextBox87"
        Me.TextBox87.Size = New System.Drawing.Size(68, 19)
        Me.TextBox87.TabIndex = 80
        Me.TextBox87.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox88
        '
        Me.TextBox88.Location = New System.Drawing.Point(546, 69)
        Me.TextBox88.Name = "TextBox88"
        Me.TextBox88.Size = New System.Drawing.Size(68, 19)
        Me.TextBox88.TabIndex = 79
        Me.TextBox88.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox89
        '
        Me.TextBox89.Location = New System.Drawing.Point(546, 49)
        Me.TextBox89.Name = "TextBox89"
        Me.TextBox89.Size = New System.Drawing.Size(68, 19)
        Me.TextBox89.TabIndex = 78
        Me.TextBox89.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox90
        '
        Me.TextBox90.Location = New System.Drawing.Point(546, 30)
        Me.TextBox90.Name = "TextBox90"
        Me.TextBox90.Size = New System.Drawing.Size(68, 19)
        Me.TextBox90.TabIndex = 77
        Me.TextBox90.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(518, 15)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 12)
        Me.Label22.TabIndex = 76
        Me.Label22.Text = "棚番"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox91
        '
        Me.TextBox91.Location = New System.Drawing.Point(508, 209)
        Me.TextBox91.Name = "TextBox91"
        Me.TextBox91.Size = New System.Drawing.Size(39, 19)
        Me.TextBox91.TabIndex = 75
        '
        'TextBox92
        '
        Me.TextBox92.Location = New System.Drawing.Point(508, 189)
        Me.TextBox92.Name = "TextBox92"
        Me.TextBox92.Size = New System.Drawing.Size(39, 19)
        Me.TextBox92.TabIndex = 74
        '
        'TextBox93
        '
        Me.TextBox93.Location = New System.Drawing.Point(508, 169)
        Me.TextBox93.Name = "TextBox93"
        Me.TextBox93.Size = New System.Drawing.Size(39, 19)
        Me.TextBox93.TabIndex = 73
        '
        'TextBox94
        '
        Me.TextBox94.Location = New System.Drawing.Point(508, 149)
        Me.TextBox94.Name = "TextBox94"
        Me.TextBox94.Size = New System.Drawing.Size(39, 19)
        Me.TextBox94.TabIndex = 72
        '
        'TextBox95
        '
        Me.TextBox95.Location = New System.Drawing.Point(508, 129)
        Me.TextBox95.Name = "TextBox95"
        Me.TextBox95.Size = New System.Drawing.Size(39, 19)
        Me.TextBox95.TabIndex = 71
        '
        'TextBox96
        '
        Me.TextBox96.Location = New System.Drawing.Point(508, 109)
        Me.TextBox96.Name = "TextBox96"
        Me.TextBox96.Size = New System.Drawing.Size(39, 19)
        Me.TextBox96.TabIndex = 70
        '
        'TextBox97
        '
        Me.TextBox97.Location = New System.Drawing.Point(508, 89)
        Me.TextBox97.Name = "TextBox97"
        Me.TextBox97.Size = New System.Drawing.Size(39, 19)
        Me.TextBox97.TabIndex = 69
        '
        'TextBox98
        '
        Me.TextBox98.Location = New System.Drawing.Point(508, 69)
        Me.TextBox98.Name = "TextBox98"
        Me.TextBox98.Size = New System.Drawing.Size(39, 19)
        Me.TextBox98.TabIndex = 68
        '
        'TextBox99
        '
        Me.TextBox99.Location = New System.Drawing.Point(508, 49)
        Me.TextBox99.Name = "TextBox99"
        Me.TextBox99.Size = New System.Drawing.Size(39, 19)
        Me.TextBox99.TabIndex = 67
        '
        'TextBox100
        '
        Me.TextBox100.Location = New System.Drawing.Point(508, 30)
        Me.TextBox100.Name = "TextBox100"
        Me.TextBox100.Size = New System.Drawing.Size(39, 19)
        Me.TextBox100.TabIndex = 66
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(478, 15)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(29, 12)
        Me.Label23.TabIndex = 65
        Me.Label23.Text = "単位"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox101
        '
        Me.TextBox101.Location = New System.Drawing.Point(470, 209)
        Me.TextBox101.Name = "TextBox101"
        Me.TextBox101.Size = New System.Drawing.Size(39, 19)
        Me.TextBox101.TabIndex = 64
        '
        'TextBox102
        '
        Me.TextBox102.Location = New System.Drawing.Point(470, 189)
        Me.TextBox102.Name = "TextBox102"
        Me.TextBox102.Size = New System.Drawing.Size(39, 19)
        Me.TextBox102.TabIndex = 63
        '
        'TextBox103
        '
        Me.TextBox103.Location = New System.Drawing.Point(470, 169)
        Me.TextBox103.Name = "TextBox103"
        Me.TextBox103.Size = New System.Drawing.Size(39, 19)
        Me.TextBox103.TabIndex = 62
        '
        'TextBox104
        '
        Me.TextBox104.Location = New System.Drawing.Point(470, 149)
        Me.TextBox104.Name = "TextBox104"
        Me.TextBox104.Size = New System.Drawing.Size(39, 19)
        Me.TextBox104.TabIndex = 61
        '
        'TextBox105
        '
        Me.TextBox105.Location = New System.Drawing.Point(470, 129)
        Me.TextBox105.Name = "TextBox105"
        Me.TextBox105.Size = New System.Drawing.Size(39, 19)
        Me.TextBox105.TabIndex = 60
        '
        'TextBox106
        '
        Me.TextBox106.Location = New System.Drawing.Point(470, 109)
        Me.TextBox106.Name = "TextBox106"
        Me.TextBox106.Size = New System.Drawing.Size(39, 19)
        Me.TextBox106.TabIndex = 59
        '
        'TextBox107
        '
        Me.TextBox107.Location = New System.Drawing.Point(470, 89)
        Me.TextBox107.Name = "TextBox107"
        Me.TextBox107.Size = New System.Drawing.Size(39, 19)
        Me.TextBox107.TabIndex = 58
        '
        'TextBox108
        '
        Me.TextBox108.Location = New System.Drawing.Point(470, 69)
        Me.TextBox108.Name = "TextBox108"
        Me.TextBox108.Size = New System.Drawing.Size(39, 19)
        Me.TextBox108.TabIndex = 57
        '
        'TextBox109
        '
        Me.TextBox109.Location = New System.Drawing.Point(470, 49)
        Me.TextBox109.Name = "TextBox109"
        Me.TextBox109.Size = New System.Drawing.Size(39, 19)
        Me.TextBox109.TabIndex = 56
        '
        'TextBox110
        '
        Me.TextBox110.Location = New System.Drawing.Point(470, 30)
        Me.TextBox110.Name = "TextBox110"
        Me.TextBox110.Size = New System.Drawing.Size(39, 19)
        Me.TextBox110.TabIndex = 55
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(443, 15)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(29, 12)
        Me.Label24.TabIndex = 54
        Me.Label24.Text = "数量"
        '
        'TextBox111
        '
        Me.TextBox111.Location = New System.Drawing.Point(436, 209)
        Me.TextBox111.Name = "TextBox111"
        Me.TextBox111.Size = New System.Drawing.Size(36, 19)
        Me.TextBox111.TabIndex = 53
        Me.TextBox111.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox112
        '
        Me.TextBox112.Location = New System.Drawing.Point(436, 189)
        Me.TextBox112.Name = "TextBox112"
        Me.TextBox112.Size = New System.Drawing.Size(36, 19)
        Me.TextBox112.TabIndex = 52
        Me.TextBox112.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox113
        '
        Me.TextBox113.Location = New System.Drawing.Point(436, 169)
        Me.TextBox113.Name = "TextBox113"
        Me.TextBox113.Size = New System.Drawing.Size(36, 19)
        Me.TextBox113.TabIndex = 51
        Me.TextBox113.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox114
        '
        Me.TextBox114.Location = New System.Drawing.Point(436, 149)
        Me.TextBox114.Name = "TextBox114"
        Me.TextBox114.Size = New System.Drawing.Size(36, 19)
        Me.TextBox114.TabIndex = 50
        Me.TextBox114.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox115
        '
        Me.TextBox115.Location = New System.Drawing.Point(436, 129)
        Me.TextBox115.Name = "TextBox115"
        Me.TextBox115.Size = New System.Drawing.Size(36, 19)
        Me.TextBox115.TabIndex = 49
        Me.TextBox115.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox116
        '
        Me.TextBox116.Location = New System.Drawing.Point(436, 109)
        Me.TextBox116.Name = "TextBox116"
        Me.TextBox116.Size = New System.Drawing.Size(36, 19)
        Me.TextBox116.TabIndex = 48
        Me.TextBox116.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox117
        '
        Me.TextBox117.Location = New System.Drawing.Point(436, 89)
        Me.TextBox117.Name = "TextBox117"
        Me.TextBox117.Size = New System.Drawing.Size(36, 19)
        Me.TextBox117.TabIndex = 47
        Me.TextBox117.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox118
        '
        Me.TextBox118.Location = New System.Drawing.Point(436, 69)
        Me.TextBox118.Name = "TextBox118"
        Me.TextBox118.Size = New System.Drawing.Size(36, 19)
        Me.TextBox118.TabIndex = 46
        Me.TextBox118.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox119
        '
        Me.TextBox119.Location = New System.Drawing.Point(436, 49)
        Me.TextBox119.Name = "TextBox119"
        Me.TextBox119.Size = New System.Drawing.Size(36, 19)
        Me.TextBox119.TabIndex = 45
        Me.TextBox119.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox120
        '
        Me.TextBox120.Location = New System.Drawing.Point(436, 30)
        Me.TextBox120.Name = "TextBox120"
        Me.TextBox120.Size = New System.Drawing.Size(36, 19)
        Me.TextBox120.TabIndex = 44
        Me.TextBox120.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 15)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(17, 12)
        Me.Label25.TabIndex = 43
        Me.Label25.Text = "行"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(329, 15)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(29, 12)
        Me.Label26.TabIndex = 42
        Me.Label26.Text = "規格"
        '
        'TextBox121
        '
        Me.TextBox121.Location = New System.Drawing.Point(323, 209)
        Me.TextBox121.Name = "TextBox121"
        Me.TextBox121.Size = New System.Drawing.Size(113, 19)
        Me.TextBox121.TabIndex = 41
        '
        'TextBox122
        '
        Me.TextBox122.Location = New System.Drawing.Point(323, 189)
        Me.TextBox122.Name = "TextBox122"
        Me.TextBox122.Size = New System.Drawing.Size(113, 19)
        Me.TextBox122.TabIndex = 40
        '
        'TextBox123
        '
        Me.TextBox123.Location = New System.Drawing.Point(323, 169)
        Me.TextBox123.Name = "TextBox123"
        Me.TextBox123.Size = New System.Drawing.Size(113, 19)
        Me.TextBox123.TabIndex = 39
        '
        'TextBox124
        '
        Me.TextBox124.Location = New System.Drawing.Point(323, 149)
        Me.TextBox124.Name = "TextBox124"
        Me.TextBox124.Size = New System.Drawing.Size(113, 19)
        Me.TextBox124.TabIndex = 38
        '
        'TextBox125
        '
        Me.TextBox125.Location = New System.Drawing.Point(323, 129)
        Me.TextBox125.Name = "TextBox125"
        Me.TextBox125.Size = New System.Drawing.Size(113, 19)
        Me.TextBox125.TabIndex = 37
        '
        'TextBox126
        '
        Me.TextBox126.Location = New System.Drawing.Point(323, 109)
        Me.TextBox126.Name = "TextBox126"
        Me.TextBox126.Size = New System.Drawing.Size(113, 19)
        Me.TextBox126.TabIndex = 36
        '
        'TextBox127
        '
        Me.TextBox127.Location = New System.Drawing.Point(323, 89)
        Me.TextBox127.Name = "TextBox127"
        Me.TextBox127.Size = New System.Drawing.Size(113, 19)
        Me.TextBox127.TabIndex = 35
        '
        'TextBox128
        '
        Me.TextBox128.Location = New System.Drawing.Point(323, 69)
        Me.TextBox128.Name = "TextBox128"
        Me.TextBox128.Size = New System.Drawing.Size(113, 19)
        Me.TextBox128.TabIndex = 34
        '
        'TextBox129
        '
        Me.TextBox129.Location = New System.Drawing.Point(323, 49)
        Me.TextBox129.Name = "TextBox129"
        Me.TextBox129.Size = New System.Drawing.Size(113, 19)
        Me.TextBox129.TabIndex = 33
        '
        'TextBox130
        '
        Me.TextBox130.Location = New System.Drawing.Point(323, 30)
        Me.TextBox130.Name = "TextBox130"
        Me.TextBox130.Size = New System.Drawing.Size(113, 19)
        Me.TextBox130.TabIndex = 32
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(120, 15)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 12)
        Me.Label27.TabIndex = 31
        Me.Label27.Text = "商品名"
        '
        'TextBox131
        '
        Me.TextBox131.Location = New System.Drawing.Point(114, 209)
        Me.TextBox131.Name = "TextBox131"
        Me.TextBox131.Size = New System.Drawing.Size(209, 19)
        Me.TextBox131.TabIndex = 30
        '
        'TextBox132
        '
        Me.TextBox132.Location = New System.Drawing.Point(114, 189)
        Me.TextBox132.Name = "TextBox132"
        Me.TextBox132.Size = New System.Drawing.Size(209, 19)
        Me.TextBox132.TabIndex = 29
        '
        'TextBox133
        '
        Me.TextBox133.Location = New System.Drawing.Point(114, 169)
        Me.TextBox133.Name = "TextBox133"
        Me.TextBox133.Size = New System.Drawing.Size(209, 19)
        Me.TextBox133.TabIndex = 28
        '
        'TextBox134
        '
        Me.TextBox134.Location = New System.Drawing.Point(114, 149)
        Me.TextBox134.Name = "TextBox134"
        Me.TextBox134.Size = New System.Drawing.Size(209, 19)
        Me.TextBox134.TabIndex = 27
        '
        'TextBox135
        '
        Me.TextBox135.Location = New System.Drawing.Point(114, 129)
        Me.TextBox135.Name = "TextBox135"
        Me.TextBox135.Size = New System.Drawing.Size(209, 19)
        Me.TextBox135.TabIndex = 26
        '
        'TextBox136
        '
        Me.TextBox136.Location = New System.Drawing.Point(114, 109)
        Me.TextBox136.Name = "TextBox136"
        Me.TextBox136.Size = New System.Drawing.Size(209, 19)
        Me.TextBox136.TabIndex = 25
        '
        'TextBox137
        '
        Me.TextBox137.Location = New System.Drawing.Point(114, 89)
        Me.TextBox137.Name = "TextBox137"
        Me.TextBox137.Size = New System.Drawing.Size(209, 19)
        Me.TextBox137.TabIndex = 24
        '
        'TextBox138
        '
        Me.TextBox138.Location = New System.Drawing.Point(114, 69)
        Me.TextBox138.Name = "TextBox138"
        Me.TextBox138.Size = New System.Drawing.Size(209, 19)
        Me.TextBox138.TabIndex = 23
        '
        'TextBox139
        '
        Me.TextBox139.Location = New System.Drawing.Point(114, 49)
        Me.TextBox139.Name = "TextBox139"
        Me.TextBox139.Size = New System.Drawing.Size(209, 19)
        Me.TextBox139.TabIndex = 22
        '
        'TextBox140
        '
        Me.TextBox140.Location = New System.Drawing.Point(114, 30)
        Me.TextBox140.Name = "TextBox140"
        Me.TextBox140.Size = New System.Drawing.Size(209, 19)
        Me.TextBox140.TabIndex = 21
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 212)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(17, 12)
        Me.Label28.TabIndex = 20
        Me.Label28.Text = "10"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 192)
        Me.Label29.Name = "Label29"
    End Sub
End Class
