<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCalc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalc))
        Me.txtAns = New System.Windows.Forms.TextBox
        Me.cmdAc = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd00 = New System.Windows.Forms.Button
        Me.cmddot = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd2 = New System.Windows.Forms.Button
        Me.cmd3 = New System.Windows.Forms.Button
        Me.cmd4 = New System.Windows.Forms.Button
        Me.cmd5 = New System.Windows.Forms.Button
        Me.cmd6 = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmd7 = New System.Windows.Forms.Button
        Me.cmd8 = New System.Windows.Forms.Button
        Me.cmd9 = New System.Windows.Forms.Button
        Me.cmdMul = New System.Windows.Forms.Button
        Me.cmdPer = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdDiv = New System.Windows.Forms.Button
        Me.cmdSub = New System.Windows.Forms.Button
        Me.cmdEq = New System.Windows.Forms.Button
        Me.lbMark = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.toolstripCopy = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.toolstripEnd = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtAns
        '
        Me.txtAns.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAns.Location = New System.Drawing.Point(8, 31)
        Me.txtAns.Name = "txtAns"
        Me.txtAns.ReadOnly = True
        Me.txtAns.Size = New System.Drawing.Size(105, 19)
        Me.txtAns.TabIndex = 0
        Me.txtAns.TabStop = False
        Me.txtAns.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdAc
        '
        Me.cmdAc.Location = New System.Drawing.Point(136, 29)
        Me.cmdAc.Name = "cmdAc"
        Me.cmdAc.Size = New System.Drawing.Size(50, 22)
        Me.cmdAc.TabIndex = 1
        Me.cmdAc.TabStop = False
        Me.cmdAc.Text = "AC"
        Me.cmdAc.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Location = New System.Drawing.Point(7, 165)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(31, 30)
        Me.cmd0.TabIndex = 2
        Me.cmd0.TabStop = False
        Me.cmd0.Text = "0"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd00
        '
        Me.cmd00.Location = New System.Drawing.Point(44, 165)
        Me.cmd00.Name = "cmd00"
        Me.cmd00.Size = New System.Drawing.Size(31, 30)
        Me.cmd00.TabIndex = 3
        Me.cmd00.TabStop = False
        Me.cmd00.Text = "00"
        Me.cmd00.UseVisualStyleBackColor = True
        '
        'cmddot
        '
        Me.cmddot.Location = New System.Drawing.Point(81, 165)
        Me.cmddot.Name = "cmddot"
        Me.cmddot.Size = New System.Drawing.Size(31, 30)
        Me.cmddot.TabIndex = 4
        Me.cmddot.TabStop = False
        Me.cmddot.Text = "."
        Me.cmddot.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(7, 129)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(31, 30)
        Me.cmd1.TabIndex = 5
        Me.cmd1.TabStop = False
        Me.cmd1.Text = "1"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(44, 129)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(31, 30)
        Me.cmd2.TabIndex = 6
        Me.cmd2.TabStop = False
        Me.cmd2.Text = "2"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(81, 129)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(31, 30)
        Me.cmd3.TabIndex = 7
        Me.cmd3.TabStop = False
        Me.cmd3.Text = "3"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.Location = New System.Drawing.Point(7, 93)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(31, 30)
        Me.cmd4.TabIndex = 8
        Me.cmd4.TabStop = False
        Me.cmd4.Text = "4"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'cmd5
        '
        Me.cmd5.Location = New System.Drawing.Point(44, 93)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(31, 30)
        Me.cmd5.TabIndex = 9
        Me.cmd5.TabStop = False
        Me.cmd5.Text = "5"
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'cmd6
        '
        Me.cmd6.Location = New System.Drawing.Point(81, 93)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(31, 30)
        Me.cmd6.TabIndex = 10
        Me.cmd6.TabStop = False
        Me.cmd6.Text = "6"
        Me.cmd6.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(118, 129)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(31, 66)
        Me.cmdAdd.TabIndex = 11
        Me.cmdAdd.TabStop = False
        Me.cmdAdd.Text = "+"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmd7
        '
        Me.cmd7.Location = New System.Drawing.Point(7, 57)
        Me.cmd7.Name = "cmd7"
        Me.cmd7.Size = New System.Drawing.Size(31, 30)
        Me.cmd7.TabIndex = 12
        Me.cmd7.TabStop = False
        Me.cmd7.Text = "7"
        Me.cmd7.UseVisualStyleBackColor = True
        '
        'cmd8
        '
        Me.cmd8.Location = New System.Drawing.Point(44, 57)
        Me.cmd8.Name = "cmd8"
        Me.cmd8.Size = New System.Drawing.Size(31, 30)
        Me.cmd8.TabIndex = 13
        Me.cmd8.TabStop = False
        Me.cmd8.Text = "8"
        Me.cmd8.UseVisualStyleBackColor = True
        '
        'cmd9
        '
        Me.cmd9.Location = New System.Drawing.Point(81, 57)
        Me.cmd9.Name = "cmd9"
        Me.cmd9.Size = New System.Drawing.Size(31, 30)
        Me.cmd9.TabIndex = 14
        Me.cmd9.TabStop = False
        Me.cmd9.Text = "9"
        Me.cmd9.UseVisualStyleBackColor = True
        '
        'cmdMul
        '
        Me.cmdMul.Location = New System.Drawing.Point(118, 93)
        Me.cmdMul.Name = "cmdMul"
        Me.cmdMul.Size = New System.Drawing.Size(31, 30)
        Me.cmdMul.TabIndex = 15
        Me.cmdMul.TabStop = False
        Me.cmdMul.Text = "×"
        Me.cmdMul.UseVisualStyleBackColor = True
        '
        'cmdPer
        '
        Me.cmdPer.Location = New System.Drawing.Point(118, 57)
        Me.cmdPer.Name = "cmdPer"
        Me.cmdPer.Size = New System.Drawing.Size(31, 30)
        Me.cmdPer.TabIndex = 16
        Me.cmdPer.TabStop = False
        Me.cmdPer.Text = "%"
        Me.cmdPer.UseVisualStyleBackColor = True
        '
        'cmdClear
        '
        Me.cmdClear.Location = New System.Drawing.Point(155, 57)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(31, 30)
        Me.cmdClear.TabIndex = 17
        Me.cmdClear.TabStop = False
        Me.cmdClear.Text = "C"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'cmdDiv
        '
        Me.cmdDiv.Location = New System.Drawing.Point(155, 93)
        Me.cmdDiv.Name = "cmdDiv"
        Me.cmdDiv.Size = New System.Drawing.Size(31, 30)
        Me.cmdDiv.TabIndex = 18
        Me.cmdDiv.TabStop = False
        Me.cmdDiv.Text = "÷"
        Me.cmdDiv.UseVisualStyleBackColor = True
        '
        'cmdSub
        '
        Me.cmdSub.Location = New System.Drawing.Point(155, 129)
        Me.cmdSub.Name = "cmdSub"
        Me.cmdSub.Size = New System.Drawing.Size(31, 30)
        Me.cmdSub.TabIndex = 19
        Me.cmdSub.TabStop = False
        Me.cmdSub.Text = "-"
        Me.cmdSub.UseVisualStyleBackColor = True
        '
        'cmdEq
        '
        Me.cmdEq.Location = New System.Drawing.Point(155, 165)
        Me.cmdEq.Name = "cmdEq"
        Me.cmdEq.Size = New System.Drawing.Size(31, 30)
        Me.cmdEq.TabIndex = 20
        Me.cmdEq.TabStop = False
        Me.cmdEq.Text = "="
        Me.cmdEq.UseVisualStyleBackColor = True
        '
        'lbMark
        '
        Me.lbMark.AutoSize = True
        Me.lbMark.Location = New System.Drawing.Point(119, 34)
        Me.lbMark.Name = "lbMark"
        Me.lbMark.Size = New System.Drawing.Size(11, 12)
        Me.lbMark.TabIndex = 21
        Me.lbMark.Text = "L"
        Me.lbMark.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolstripCopy, Me.ToolStripSeparator1, Me.toolstripEnd})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(195, 25)
        Me.ToolStrip1.TabIndex = 44
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'toolstripCopy
        '
        Me.toolstripCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolstripCopy.Image = CType(resources.GetObject("toolstripCopy.Image"), System.Drawing.Image)
        Me.toolstripCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolstripCopy.Name = "toolstripCopy"
        Me.toolstripCopy.Size = New System.Drawing.Size(23, 22)
        Me.toolstripCopy.Text = "計算結果をコピー"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'toolstripEnd
        '
        Me.toolstripEnd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolstripEnd.Image = CType(resources.GetObject("toolstripEnd.Image"), System.Drawing.Image)
        Me.toolstripEnd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolstripEnd.Name = "toolstripEnd"
        Me.toolstripEnd.Size = New System.Drawing.Size(23, 22)
        Me.toolstripEnd.Text = "閉じる"
        '
        'frmCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(195, 207)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.lbMark)
        Me.Controls.Add(Me.cmdEq)
        Me.Controls.Add(Me.cmdSub)
        Me.Controls.Add(Me.cmdDiv)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdPer)
        Me.Controls.Add(Me.cmdMul)
        Me.Controls.Add(Me.cmd9)
        Me.Controls.Add(Me.cmd8)
        Me.Controls.Add(Me.cmd7)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmd6)
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmddot)
        Me.Controls.Add(Me.cmd00)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmdAc)
        Me.Controls.Add(Me.txtAns)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "電卓"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtAns As System.Windows.Forms.TextBox
    Friend WithEvents cmdAc As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd00 As System.Windows.Forms.Button
    Friend WithEvents cmddot As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmd7 As System.Windows.Forms.Button
    Friend WithEvents cmd8 As System.Windows.Forms.Button
    Friend WithEvents cmd9 As System.Windows.Forms.Button
    Friend WithEvents cmdMul As System.Windows.Forms.Button
    Friend WithEvents cmdPer As System.Windows.Forms.Button
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdDiv As System.Windows.Forms.Button
    Friend WithEvents cmdSub As System.Windows.Forms.Button
    Friend WithEvents cmdEq As System.Windows.Forms.Button
    Friend WithEvents lbMark As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents toolstripCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolstripEnd As System.Windows.Forms.ToolStripButton
End Class
