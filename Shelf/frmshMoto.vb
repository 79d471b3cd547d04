<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmshMoto
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' components is only created when the designer adds non-visual components, so it may
            ' be Nothing here; it is released only on an explicit Dispose (disposing True), not
            ' when called with False.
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
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkKikan = New System.Windows.Forms.CheckBox
        Me.cmbtoMonth = New System.Windows.Forms.ComboBox
        Me.cmbtoNen = New System.Windows.Forms.ComboBox
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.cmbNen = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkAll = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbEcode = New System.Windows.Forms.ComboBox
        Me.cmbScode = New System.Windows.Forms.ComboBox
        Me.chkDenZei = New System.Windows.Forms.CheckBox
        Me.chkKaipage = New System.Windows.Forms.CheckBox
        Me.shi_header = New System.Windows.Forms.ListView
        Me.shi_meisai = New System.Windows.Forms.ListView
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.chkKikan)
        Me.GroupBox1.Controls.Add(Me.cmbtoMonth)
        Me.GroupBox1.Controls.Add(Me.cmbtoNen)
        Me.GroupBox1.Controls.Add(Me.cmbMonth)
        Me.GroupBox1.Controls.Add(Me.cmbNen)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(6, 33)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(244, 73)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "年月指定"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(132, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "月迄"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(65, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "年"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(132, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "月"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(65, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "年"
        '
        'chkKikan
        '
        Me.chkKikan.AutoSize = True
        Me.chkKikan.ForeColor = System.Drawing.Color.Black
        Me.chkKikan.Location = New System.Drawing.Point(155, 19)
        Me.chkKikan.Name = "chkKikan"
        Me.chkKikan.Size = New System.Drawing.Size(72, 16)
        Me.chkKikan.TabIndex = 12
        Me.chkKikan.Text = "期間指定"
        Me.chkKikan.UseVisualStyleBackColor = True
        '
        'cmbtoMonth
        '
        Me.cmbtoMonth.DropDownHeight = 88
        Me.cmbtoMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtoMonth.FormattingEnabled = True
        Me.cmbtoMonth.IntegralHeight = False
        Me.cmbtoMonth.Location = New System.Drawing.Point(88, 43)
        Me.cmbtoMonth.Name = "cmbtoMonth"
        Me.cmbtoMonth.Size = New System.Drawing.Size(38, 20)
        Me.cmbtoMonth.TabIndex = 4
        '
        'cmbtoNen
        '
        Me.cmbtoNen.DropDownHeight = 88
        Me.cmbtoNen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtoNen.FormattingEnabled = True
        Me.cmbtoNen.IntegralHeight = False
        Me.cmbtoNen.Location = New System.Drawing.Point(6, 43)
        Me.cmbtoNen.Name = "cmbtoNen"
        Me.cmbtoNen.Size = New System.Drawing.Size(53, 20)
        Me.cmbtoNen.TabIndex = 3
        '
        'cmbMonth
        '
        Me.cmbMonth.DropDownHeight = 88
        Me.cmbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonth.FormattingEnabled = True
        Me.cmbMonth.IntegralHeight = False
        Me.cmbMonth.Location = New System.Drawing.Point(88, 17)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(38, 20)
        Me.cmbMonth.TabIndex = 2
        '
        'cmbNen
        '
        Me.cmbNen.DropDownHeight = 88
        Me.cmbNen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNen.FormattingEnabled = True
        Me.cmbNen.IntegralHeight = False
        Me.cmbNen.Location = New System.Drawing.Point(6, 17)
        Me.cmbNen.Name = "cmbNen"
        Me.cmbNen.Size = New System.Drawing.Size(53, 20)
        Me.cmbNen.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkAll)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cmbEcode)
        Me.GroupBox2.Controls.Add(Me.cmbScode)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(256, 33)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(500, 45)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "範囲指定"
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Location = New System.Drawing.Point(4, 20)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(45, 16)
        Me.chkAll.TabIndex = 10
        Me.chkAll.Text = "全て"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(258, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "～"
        '
        'cmbEcode
        '
        Me.cmbEcode.DropDownHeight = 88
        Me.cmbEcode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEcode.FormattingEnabled = True
        Me.cmbEcode.IntegralHeight = False
        Me.cmbEcode.Location = New System.Drawing.Point(281, 17)
        Me.cmbEcode.Name = "cmbEcode"
        Me.cmbEcode.Size = New System.Drawing.Size(202, 20)
        Me.cmbEcode.TabIndex = 9
        '
        'cmbScode
        '
        Me.cmbScode.DropDownHeight = 88
        Me.cmbScode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbScode.FormattingEnabled = True
        Me.cmbScode.IntegralHeight = False
        Me.cmbScode.Location = New System.Drawing.Point(50, 17)
        Me.cmbScode.Name = "cmbScode"
        Me.cmbScode.Size = New System.Drawing.Size(202, 20)
        Me.cmbScode.TabIndex = 8
        '
        'chkDenZei
        '
        Me.chkDenZei.AutoSize = True
        Me.chkDenZei.Location = New System.Drawing.Point(260, 84)
        Me.chkDenZei.Name = "chkDenZei"
        Me.chkDenZei.Size = New System.Drawing.Size(129, 16)
        Me.chkDenZei.TabIndex = 13
        Me.chkDenZei.Text = "印刷時消費税を印刷"
        Me.chkDenZei.UseVisualStyleBackColor = True
        '
        'chkKaipage
        '
        Me.chkKaipage.AutoSize = True
        Me.chkKaipage.Location = New System.Drawing.Point(395, 84)
        Me.chkKaipage.Name = "chkKaipage"
        Me.chkKaipage.Size = New System.Drawing.Size(136, 16)
        Me.chkKaipage.TabIndex = 14
        Me.chkKaipage.Text = "印刷時月毎改頁を行う"
        Me.chkKaipage.UseVisualStyleBackColor = True
        '
        'shi_header
        '
        Me.shi_header.Location = New System.Drawing.Point(6, 112)
        Me.shi_header.Name = "shi_header"
        Me.shi_header.Size = New System.Drawing.Size(733, 107)
        Me.shi_header.TabIndex = 0
        Me.shi_header.UseCompatibleStateImageBehavior = False
        '
        'shi_meisai
        '
        Me.shi_meisai.Location = New System.Drawing.Point(6, 225)
        Me.shi_meisai.Name = "shi_meisai"
        Me.shi_meisai.Size = New System.Drawing.Size(733, 267)
        Me.shi_meisai.TabIndex = 16
        Me.shi_meisai.UseCompatibleStateImageBehavior = False
        '
        'ToolStrip
        '
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(777, 25)
        Me.ToolStrip.TabIndex = 42
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'frmshMoto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(777, 505)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.shi_meisai)
        Me.Controls.Add(Me.shi_header)
        Me.Controls.Add(Me.chkKaipage)
        Me.Controls.Add(Me.chkDenZei)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.Name = "frmshMoto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "仕入先元帳"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents is required for the Handles clauses on chkAll and chkKikan.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' chkKikan switches between a single month (from-year and from-month only) and a period (from
    ''' and to), through chkKikan_Click.
    ''' </summary>
    Friend WithEvents chkKikan As System.Windows.Forms.CheckBox
    Friend WithEvents cmbtoMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbtoNen As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNen As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbEcode As System.Windows.Forms.ComboBox
    Friend WithEvents cmbScode As System.Windows.Forms.ComboBox
    Friend WithEvents chkDenZei As System.Windows.Forms.CheckBox
    Friend WithEvents chkKaipage As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' shi_header sits above shi_meisai, both 733 wide; Load stops with an error if viewInt returns
    ''' False.
    ''' </summary>
    Friend WithEvents shi_header As System.Windows.Forms.ListView
    Friend WithEvents shi_meisai As System.Windows.Forms.ListView
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip

    ''' <summary>FT10配列</summary>
    Dim FT10ArrayList As ArrayList = New ArrayList
    ''' <summary>FT10修正配列</summary>
    Dim FT10Edit As ArrayList = New ArrayList
    ''' <summary>FZ50配列</summary>
    Dim FZ50ArrayList As ArrayList = New ArrayList

    ''' <summary>検索ツールバー</summary>
    Private toolStripItemSearch As New System.Windows.Forms.ToolStripButton

    ''' <summary>印刷ドロップダウンボタン</summary>
    Private toolStripDropDownPrint As New System.Windows.Forms.ToolStripDropDownButton
    ''' <summary>印刷ツールバー</summary>
    Private toolStripItemPrint As New System.Windows.Forms.ToolStripMenuItem
    ''' <summary>プレビューツールバー</summary>
    Private toolStripItemPrintPreView As New System.Windows.Forms.ToolStripMenuItem

    ''' <summary>エクセルツールバー</summary>
    Private toolStripItemExcel As New System.Windows.Forms.ToolStripButton

    ''' <summary>ツールバーセパレータ</summary>
    Private toolStripSep As New System.Windows.Forms.ToolStripSeparator
    ''' <summary>終了ツールバー</summary>
    Private toolStripItemEnd As New System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' InitializeComponent must run before any control is touched, including in Load.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Each setup step exits on failure, so the initial control state below is applied only after
    ''' every step has succeeded.
    ''' </summary>
    Private Sub frmshMoto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ''固定
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle

            ' The toolbar is built from the ToolStrip field first, so its items exist before any
            ' later step can make Load exit early.
            toolStripMenuSet(Me.ToolStrip)

            ''画面設定
            If viewInt() = False Then

                ' errProc gets a location tag and a message; after Exit Sub, the date and code
                ' combos below are left unfilled.
                errProc("frmshMoto-Load", "リストビュー設定に失敗しました。")

                Exit Sub

            End If

            ''処理日付(from)
            If setNen(cmbNen, Nothing, False, False) = False Then

                ' setNen fills the from-year combo. The same message is reused for all four date
                ' combos, so only the step order tells which one failed.
                errProc("frmshMoto-Load", "処理日付設定に失敗しました。")

                Exit Sub

            End If 'End if setNen

            ''処理日付(from)
            If setMdate(cmbMonth, Nothing, False) = False Then

                ' setMdate fills the from-month combo and takes one flag fewer than setNen.
                errProc("frmshMoto-Load", "処理日付設定に失敗しました。")

                Exit Sub

            End If 'End if setMdate

            ''処理日付(to)
            If setNen(cmbtoNen, Nothing, False, False) = False Then

                ' The to-date combos are filled even though they start disabled, so checking
                ' chkKikan later shows ready values.
                errProc("frmshMoto-Load", "処理日付設定に失敗しました。")

                Exit Sub

            End If 'End if setNen

            ''処理日付(to)
            If setMdate(cmbtoMonth, Nothing, False) = False Then

                errProc("frmshMoto-Load", "処理日付設定に失敗しました。")

                Exit Sub

            End If 'End if setMdate

            ' StartEndSet runs only after all four date combos have been filled.
            If StartEndSet() = False Then

                errProc("frmshMoto-Load", "スタートエンド設定に失敗しました。")

                Exit Sub

            End If 'End If StartEndSet()

            ''コントロールの初期状態

            cmbtoNen.Enabled = False
            ' Both to-date combos start disabled to match chkKikan, which starts unchecked.
            cmbtoMonth.Enabled = False
            ' Setting Checked in code does not raise Click, so the supplier combos are disabled
            ' explicitly rather than through chkAll_Click.
            chkAll.Checked = True
            cmbScode.Enabled = False
            cmbEcode.Enabled = False
            ' chkDenZei starts disabled and no handler in this form enables it.
            chkDenZei.Enabled = False
            ' Month page break applies only to a period, so it follows chkKikan, which starts
            ' unchecked.
            chkKaipage.Enabled = False

            ' FT10ArrayList is empty at load, so print and Excel start disabled.
            Me.toolStripDropDownPrint.Enabled = False
            ' toolstripSearch_Click does not enable these two items itself.
            Me.toolStripItemExcel.Enabled = False

        Catch ex As Exception

            ' ex.ToString passes the full exception text, including the stack trace, to errProc.
            errProc("frmshMoto-Load", ex.ToString)

            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Handles Click rather than CheckedChanged, so it runs only on user input. By the time Click
    ''' is raised, Checked already holds the new state.
    ''' </summary>
    Private Sub chkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click

        Try

            ' A checked chkAll means the whole range, so the start and end code combos are locked;
            ' their selections stay as they were.
            If chkAll.Checked Then

                cmbScode.Enabled = False
                cmbEcode.Enabled = False

            Else

                cmbScode.Enabled = True
                cmbEcode.Enabled = True

            End If

        Catch ex As Exception

            errProc("frmshMoto-chkAll_Click", ex.ToString)

            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' The to-year, to-month and page-break controls are enabled only while a period is selected.
    ''' </summary>
    Private Sub chkKikan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKikan.Click

        Try

            ' Unchecking keeps chkKaipage's Checked value and only disables it, so a later check
            ' restores the earlier choice.
            If chkKikan.Checked Then

                cmbtoNen.Enabled = True
                cmbtoMonth.Enabled = True
                chkKaipage.Enabled = True

            Else

                cmbtoNen.Enabled = False
                cmbtoMonth.Enabled = False
                chkKaipage.Enabled = False

            End If

        Catch ex As Exception

            errProc("frmshMoto-chkKikan_Click", ex.ToString)

            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' There is no Handles clause, so this runs only if it is attached with AddHandler.
    ''' </summary>
    Private Sub toolstripSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strItem As String = Nothing

        Try

            ' startEndCheck returns a message for invalid input; Nothing or "" means the input
            ' passed.
            strItem = startEndCheck()

            ' In VB, comparing a String with Nothing also matches "", so an empty check message
            ' counts as valid input and the search runs.
            If strItem = Nothing Then

                ' dataDisp runs the search only when the check passed; a False result is reported,
                ' and no data is shown.
                If dataDisp() = False Then

                    errProc("frmshMoto-toolstripSearch_Click", "検索処理に失敗しました。")

                    Exit Sub

                End If

            Else

                ' On invalid input the check message itself is shown, and no search runs.
                MsgBox(strItem, MsgBoxStyle.Exclamation, "仕入先元帳")

            End If

        Catch ex As Exception

            errProc("frmshMoto-toolstripSearch_Click", ex.ToString)

            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Like the search handler, this has no Handles clause, so it runs only if attached with
    ''' AddHandler. It asks for confirmation before printing.
    ''' </summary>
    Private Sub toolstripPrintPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strMsg As String = Nothing

        Try

            ' MsgBox returns a MsgBoxResult, which is stored in a String as its number; Yes
            ' becomes "6".
            strMsg = MsgBox("仕入先元帳印刷を開始します", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "仕入先元帳")

            ' The comparison converts the string back to a number, so "6" equals MsgBoxResult.Yes
            ' (6) and the print goes ahead; No ("7") skips it without a message.
            If strMsg = MsgBoxResult.Yes Then

                ' Prints whatever FT10ArrayList holds at the moment of the click.
                If shiMotoPrint(FT10ArrayList, False) = False Then

                    errProc("frmshMoto-toolstripPrintPut_Click,", "仕入先元帳印刷に失敗しました")

                End If

            End If

        Catch ex As Exception

            ' Any exception from the dialog or from shiMotoPrint ends up here instead of reaching
            ' the caller.
            errProc("frmshMoto-toolstripPrintPut_Click", ex.ToString)

            Exit Sub

        End Try

    End Sub

End Class
