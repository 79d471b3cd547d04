<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmZaikoMei
    Inherits System.Windows.Forms.Form

    '印刷用
    Private prtDoc As System.Drawing.Printing.PrintDocument '印刷ドキュメント
    Private prtFont As Font
    Private prtObj As Graphics
    Private prtView As PrintPreviewDialog '印刷プレビュー

    Private zaikoArrayList As New ArrayList
    Private FZ50ArrayList As New ArrayList
    Private sngZan As Single '在庫残数量

    Private toolStripItemSearch As New ToolStripButton
    ''' <summary>
    ''' Starts disabled: initSet turns off this drop-down and the Excel button before anything is
    ''' loaded, and leaves them off when the FS30 fetch fails.
    ''' </summary>
    Private toolStripDropDownPrint As New ToolStripDropDownButton
    Private toolStripItemPrint As New ToolStripMenuItem
    Private toolStripItemPrintPreView As New ToolStripMenuItem
    Private toolStripItemExcel As New ToolStripButton
    Private toolStripSep As New ToolStripSeparator
    Private toolStripItemEnd As New ToolStripButton

    ''' <summary>
    ''' Only the designer layout is built here; the year, month and range combos are filled later,
    ''' when the Load handler calls initSet.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the designer components
        ' throws.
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
        Me.cmbNen = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbEnd = New System.Windows.Forms.ComboBox
        Me.chkAll = New System.Windows.Forms.CheckBox
        Me.cmbStart = New System.Windows.Forms.ComboBox
        Me.zaiView = New System.Windows.Forms.ListView
        Me.meiView = New System.Windows.Forms.ListView
        Me.opTana = New System.Windows.Forms.RadioButton
        Me.opBun = New System.Windows.Forms.RadioButton
        Me.opCode = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.chkAllData = New System.Windows.Forms.CheckBox
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbNen
        '
        Me.cmbNen.DropDownHeight = 88
        Me.cmbNen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNen.FormattingEnabled = True
        Me.cmbNen.IntegralHeight = False
        Me.cmbNen.Location = New System.Drawing.Point(16, 29)
        Me.cmbNen.Name = "cmbNen"
        Me.cmbNen.Size = New System.Drawing.Size(53, 20)
        Me.cmbNen.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(75, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "年"
        '
        'cmbMonth
        '
        Me.cmbMonth.DropDownHeight = 88
        Me.cmbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonth.FormattingEnabled = True
        Me.cmbMonth.IntegralHeight = False
        Me.cmbMonth.Location = New System.Drawing.Point(98, 29)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(38, 20)
        Me.cmbMonth.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(142, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "月"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.cmbEnd)
        Me.GroupBox3.Controls.Add(Me.chkAll)
        Me.GroupBox3.Controls.Add(Me.cmbStart)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox3.Location = New System.Drawing.Point(240, 55)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(530, 41)
        Me.GroupBox3.TabIndex = 25
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "範囲指定"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(280, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "～"
        '
        'cmbEnd
        '
        Me.cmbEnd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEnd.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbEnd.FormattingEnabled = True
        Me.cmbEnd.Location = New System.Drawing.Point(303, 16)
        Me.cmbEnd.Name = "cmbEnd"
        Me.cmbEnd.Size = New System.Drawing.Size(221, 20)
        Me.cmbEnd.TabIndex = 2
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.ForeColor = System.Drawing.Color.Black
        Me.chkAll.Location = New System.Drawing.Point(6, 18)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(45, 16)
        Me.chkAll.TabIndex = 1
        Me.chkAll.Text = "全て"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'cmbStart
        '
        Me.cmbStart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStart.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbStart.FormattingEnabled = True
        Me.cmbStart.Location = New System.Drawing.Point(53, 15)
        Me.cmbStart.Name = "cmbStart"
        Me.cmbStart.Size = New System.Drawing.Size(221, 20)
        Me.cmbStart.TabIndex = 0
        '
        'zaiView
        '
        Me.zaiView.Location = New System.Drawing.Point(5, 101)
        Me.zaiView.Name = "zaiView"
        Me.zaiView.Size = New System.Drawing.Size(765, 107)
        Me.zaiView.TabIndex = 0
        Me.zaiView.UseCompatibleStateImageBehavior = False
        '
        'meiView
        '
        Me.meiView.Location = New System.Drawing.Point(5, 213)
        Me.meiView.Name = "meiView"
        Me.meiView.Size = New System.Drawing.Size(765, 267)
        Me.meiView.TabIndex = 27
        Me.meiView.UseCompatibleStateImageBehavior = False
        '
        'opTana
        '
        Me.opTana.AutoSize = True
        Me.opTana.ForeColor = System.Drawing.Color.Black
        Me.opTana.Location = New System.Drawing.Point(153, 17)
        Me.opTana.Name = "opTana"
        Me.opTana.Size = New System.Drawing.Size(59, 16)
        Me.opTana.TabIndex = 0
        Me.opTana.TabStop = True
        Me.opTana.Text = "棚番順"
        Me.opTana.UseVisualStyleBackColor = True
        '
        'opBun
        '
        Me.opBun.AutoSize = True
        Me.opBun.ForeColor = System.Drawing.Color.Black
        Me.opBun.Location = New System.Drawing.Point(88, 17)
        Me.opBun.Name = "opBun"
        Me.opBun.Size = New System.Drawing.Size(59, 16)
        Me.opBun.TabIndex = 1
        Me.opBun.TabStop = True
        Me.opBun.Text = "分類順"
        Me.opBun.UseVisualStyleBackColor = True
        '
        'opCode
        '
        Me.opCode.AutoSize = True
        Me.opCode.ForeColor = System.Drawing.Color.Black
        Me.opCode.Location = New System.Drawing.Point(24, 17)
        Me.opCode.Name = "opCode"
        Me.opCode.Size = New System.Drawing.Size(58, 16)
        Me.opCode.TabIndex = 2
        Me.opCode.TabStop = True
        Me.opCode.Text = "ｺｰﾄﾞ順"
        Me.opCode.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.opCode)
        Me.GroupBox2.Controls.Add(Me.opBun)
        Me.GroupBox2.Controls.Add(Me.opTana)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox2.Location = New System.Drawing.Point(9, 55)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(225, 41)
        Me.GroupBox2.TabIndex = 24
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "パターン選択"
        '
        'ToolStrip
        '
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(795, 25)
        Me.ToolStrip.TabIndex = 43
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'chkAllData
        '
        Me.chkAllData.AutoSize = True
        Me.chkAllData.Location = New System.Drawing.Point(246, 31)
        Me.chkAllData.Name = "chkAllData"
        Me.chkAllData.Size = New System.Drawing.Size(112, 16)
        Me.chkAllData.TabIndex = 46
        Me.chkAllData.Text = "全商品を出力する"
        Me.chkAllData.UseVisualStyleBackColor = True
        '
        'frmZaikoMei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(795, 489)
        Me.Controls.Add(Me.chkAllData)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.meiView)
        Me.Controls.Add(Me.zaiView)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbMonth)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbNen)
        Me.MaximizeBox = False
        Me.Name = "frmZaikoMei"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbNen As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbEnd As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' WithEvents is what lets the Handles clause of chkAll_Click attach to this check box.
    ''' </summary>
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents cmbStart As System.Windows.Forms.ComboBox
    Friend WithEvents zaiView As System.Windows.Forms.ListView
    Friend WithEvents meiView As System.Windows.Forms.ListView
    ''' <summary>
    ''' The three order options are wired through Handles clauses below; each click runs its own
    ''' setup function and then calls viewDisp.
    ''' </summary>
    Friend WithEvents opTana As System.Windows.Forms.RadioButton
    Friend WithEvents opBun As System.Windows.Forms.RadioButton
    Friend WithEvents opCode As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip

    Friend WithEvents chkAllData As System.Windows.Forms.CheckBox

    Private Sub frmZaikoMei_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick

        Try

            ' Only clicks on the bare form surface reach this handler, not clicks on child
            ' controls.
            If e.Button = MouseButtons.Right Then
                ' ShowDialog is modal, so this form waits until frmCalc is closed.
                frmCalc.ShowDialog()
            End If

        Catch ex As Exception
            ' Every catch in this form hands errProc a location label and the exception text
            ' instead of letting the exception escape the event handler.
            errProc("frmZaikoMei_MouseClick", ex.ToString)
        End Try
    End Sub

    Private Sub frmZaikoMei_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Disposing while closing releases the form and its controls at once; a disposed form
            ' cannot be shown again, so a new instance is needed each time.
            Me.Dispose()

        Catch ex As Exception
            errProc("frmZaikoMei-FormClosing", ex.ToString)
        End Try
    End Sub

    Private Sub frmZaikoMei_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' For example, FC00310Z = "2" gives 2 - 1 = 1, and the title shows the second name, 移動平均法,
        ' inside the brackets.
        Dim typeData() As String = {"固定原価法", "移動平均法"}
        Try
            ' Together with MaximizeBox = False in the designer, a fixed single border keeps the
            ' window at its designed size.
            FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

            toolStripMenuSet(ToolStrip)

            ' FC00310Z must convert to 1 or 2 to pick the first or second title entry. Any other
            ' value throws, the catch below logs it, and the rest of the setup never runs.
            Me.Text = "入出庫台帳【" & typeData(CInt(FC00310Z) - 1) & "】"
            ' Each step runs only if the one before it succeeded.
            If initSet() Then
                If zaiviewInit() Then
                    ' meiviewInit runs only after zaiviewInit succeeds; a zaiviewInit failure is
                    ' logged below and meiviewInit is skipped.
                    If Not meiviewInit() Then
                        errProc("frmZaikoMei_Load", "リストビュー設定に失敗しました")
                        Exit Sub
                    End If
                Else
                    errProc("frmZaikoMei_Load", "リストビュー設定に失敗しました")
                End If
            Else
                ' initSet as written either returns True or rethrows, so its failures normally
                ' reach the catch below rather than this branch.
                errProc("frmZaikoMei_Load,", "初期設定に失敗しました")
            End If

        Catch ex As Exception
            errProc("frmZaikoMei-Load", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the controls once at load: the default order, disabled range and output controls,
    ''' and the year and month lists. It then loads the FS30 rows into both range combos, selects
    ''' the first row and checks chkAll. It returns True unless a step throws, and then rethrows to
    ''' Load.
    ''' </summary>
    Private Function initSet() As Boolean
        ' fetchFS30 fills this list; its items are read late-bound through FS30010R and FS30030R,
        ' which needs Option Strict Off for this file.
        Dim Fs30ArrayList As New ArrayList
        Dim sourceString As String = Nothing
        Dim intI As Integer = 0

        Try

            ' Setting Checked in code does not raise Click, so no list is shown until the user
            ' picks an order.
            opCode.Checked = True
            ' Both combos start locked because chkAll is checked at the end of this method, which
            ' matches the state chkAll_Click sets for a checked box.
            Me.cmbStart.Enabled = False
            Me.cmbEnd.Enabled = False

            Me.toolStripDropDownPrint.Enabled = False
            Me.toolStripItemExcel.Enabled = False

            ' The month list is filled only when the year list succeeds. Either failure is only
            ' logged and the setup carries on.
            If Not setNen(Me.cmbNen, Nothing, False, False) Then
                errProc("frmZaikoMei-initClr", "年度の設定に失敗しました。")
            Else
                If Not setMdate(cmbMonth, Nothing, False) Then
                    errProc("frmZaikoMei-initClr", "月の設定に失敗しました。")
                End If
            End If

            '開始及び終了コンボにSQL文
            sourceString = "select * from FS30 order by FS30010"

            ' If the fetch fails, both combos stay empty and printing and export stay disabled,
            ' but initSet still returns True.
            If Not FETCHCLS.fetchFS30(sourceString, Fs30ArrayList) Then
                toolStripDropDownPrint.Enabled = False
                toolStripItemExcel.Enabled = False
            Else
                ' Clearing first keeps the two combos from collecting duplicate rows if this runs
                ' again.
                cmbStart.Items.Clear()
                cmbEnd.Items.Clear()
                For intI = 0 To Fs30ArrayList.Count - 1
                    ' The code is padded to 13 characters, then the first 8 characters of FS30030R
                    ' are added. In the monospaced font the names line up. For example, "A12"
                    ' becomes "A12" plus 10 spaces plus the name. A code longer than 13 characters
                    ' is not cut, so its row shifts right.
                    cmbStart.Items.Add(Fs30ArrayList(intI).FS30010R.PadRight(13) & Strings.Left(Fs30ArrayList(intI).FS30030R, 8))
                    ' The end combo gets the same text in the same order, so an index means the
                    ' same FS30 row in both combos.
                    cmbEnd.Items.Add(Fs30ArrayList(intI).FS30010R.PadRight(13) & Strings.Left(Fs30ArrayList(intI).FS30030R, 8))
                Next

                ' An empty FS30 result makes SelectedIndex = 0 throw. That exception is rethrown
                ' to Load and logged there.
                cmbStart.SelectedIndex = 0
                cmbEnd.SelectedIndex = 0
                ' This does not raise chkAll_Click either, so the combos stay disabled only
                ' because of the lines at the top of this method.
                chkAll.Checked = True

            End If
            Return True

        Catch ex As Exception
            ' The exception is passed to the caller, which logs it.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' This handles Click, not CheckedChanged, so clicking the option that is already selected
    ''' rebuilds and redisplays the list again.
    ''' </summary>
    Private Sub opBun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opBun.Click
        Try
            ' viewDisp runs only after bunSet returns True; either failure is logged with its own
            ' message and the handler stops.
            If bunSet() Then
                If Not viewDisp() Then
                    errProc("frmZaikoMei-opBun_Click", "在庫月報表示に失敗しました")
                    Exit Sub
                End If
            Else
                errProc("frmZaikoMei-opBun_Click", "分類設定に失敗しました")
                Exit Sub
            End If
        Catch ex As Exception
            errProc("frmZaikoMei-opBun_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The list is redisplayed only if the code setup succeeds.
    ''' </summary>
    Private Sub opCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opCode.Click
        Try
            If codeSet() Then
                If Not viewDisp() Then
                    errProc("frmZaikoMei-opCode_Click", "在庫月報表示に失敗しました")
                    Exit Sub
                End If
            Else
                errProc("frmZaikoMei-opCode_Click", "分類設定に失敗しました")
                Exit Sub
            End If
        Catch ex As Exception
            errProc("frmZaikoMei-opCode_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as opBun_Click and opCode_Click, with tanaSet(False) as the setup step before
    ''' viewDisp.
    ''' </summary>
    Private Sub opTana_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opTana.Click
        Try

            If tanaSet(False) Then
                If Not viewDisp() Then
                    errProc("frmZaiko-opTana_Click", "在庫月報表示に失敗しました")
                    Exit Sub
                End If
            Else
                errProc("frmZaiko-opTana_Click", "分類設定に失敗しました")
                Exit Sub
            End If
        Catch ex As Exception
            errProc("frmZaikoMei-opTana_Click", ex.ToString)
        End Try
    End Sub

    Private Sub chkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click
        Try
            ' Checking resets both combos to their first row and locks them; unchecking only
            ' unlocks them and keeps whatever rows they last showed.
            If chkAll.Checked Then
                ' This needs at least one item in each combo. With empty combos it throws, and the
                ' catch below logs it.
                cmbStart.SelectedIndex = 0
                cmbEnd.SelectedIndex = 0
                cmbStart.Enabled = False
                cmbEnd.Enabled = False
            Else
                cmbStart.Enabled = True
                cmbEnd.Enabled = True
            End If
        Catch ex As Exception
            errProc("frmZaikoMei-chkAll_Click", ex.ToString)
        End Try
    End Sub
End Class
