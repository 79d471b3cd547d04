<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmShiharai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every control field stays Nothing until InitializeComponent runs, so no control may be used
    ''' before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' InitializeComponent never assigns components, so it stays Nothing unless set somewhere
        ' else, and the If below is then skipped while the base Dispose still runs.
        Try
            ' Components are disposed only on an explicit Dispose call; the finalizer path passes
            ' False and must not touch other managed objects.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form still releases its window handle when disposing the
            ' components throws.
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbDay = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbMonth = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbNen = New System.Windows.Forms.ComboBox()
        Me.shimePage = New System.Windows.Forms.TabControl()
        Me.harIchiran = New System.Windows.Forms.TabPage()
        Me.shimeView = New System.Windows.Forms.ListView()
        Me.harpage = New System.Windows.Forms.TabPage()
        Me.harView = New System.Windows.Forms.ListView()
        Me.meiPage = New System.Windows.Forms.TabPage()
        Me.har_meisai = New System.Windows.Forms.ListView()
        Me.har_header = New System.Windows.Forms.ListView()
        Me.chkSort = New System.Windows.Forms.CheckBox()
        Me.chkDenZei = New System.Windows.Forms.CheckBox()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelOp = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelCnt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelBar = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripPrgBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.GroupBox1.SuspendLayout()
        Me.shimePage.SuspendLayout()
        Me.harIchiran.SuspendLayout()
        Me.harpage.SuspendLayout()
        Me.meiPage.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cmbDay)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cmbMonth)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbNen)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(14, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 47)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "締日指定"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(206, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "日締"
        '
        'cmbDay
        '
        Me.cmbDay.DropDownHeight = 88
        Me.cmbDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDay.FormattingEnabled = True
        Me.cmbDay.IntegralHeight = False
        Me.cmbDay.Location = New System.Drawing.Point(162, 17)
        Me.cmbDay.Name = "cmbDay"
        Me.cmbDay.Size = New System.Drawing.Size(38, 20)
        Me.cmbDay.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(139, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "月"
        '
        'cmbMonth
        '
        Me.cmbMonth.DropDownHeight = 88
        Me.cmbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonth.FormattingEnabled = True
        Me.cmbMonth.IntegralHeight = False
        Me.cmbMonth.Location = New System.Drawing.Point(94, 17)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(38, 20)
        Me.cmbMonth.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(71, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "年"
        '
        'cmbNen
        '
        Me.cmbNen.DropDownHeight = 88
        Me.cmbNen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNen.FormattingEnabled = True
        Me.cmbNen.IntegralHeight = False
        Me.cmbNen.Location = New System.Drawing.Point(12, 17)
        Me.cmbNen.Name = "cmbNen"
        Me.cmbNen.Size = New System.Drawing.Size(53, 20)
        Me.cmbNen.TabIndex = 1
        '
        'shimePage
        '
        Me.shimePage.Controls.Add(Me.harIchiran)
        Me.shimePage.Controls.Add(Me.harpage)
        Me.shimePage.Controls.Add(Me.meiPage)
        Me.shimePage.Location = New System.Drawing.Point(12, 78)
        Me.shimePage.Name = "shimePage"
        Me.shimePage.SelectedIndex = 0
        Me.shimePage.Size = New System.Drawing.Size(769, 391)
        Me.shimePage.TabIndex = 9
        '
        'harIchiran
        '
        Me.harIchiran.BackColor = System.Drawing.SystemColors.Control
        Me.harIchiran.Controls.Add(Me.shimeView)
        Me.harIchiran.Location = New System.Drawing.Point(4, 22)
        Me.harIchiran.Name = "harIchiran"
        Me.harIchiran.Padding = New System.Windows.Forms.Padding(3)
        Me.harIchiran.Size = New System.Drawing.Size(761, 365)
        Me.harIchiran.TabIndex = 0
        Me.harIchiran.Text = "支払一覧表"
        '
        'shimeView
        '
        Me.shimeView.Location = New System.Drawing.Point(6, 6)
        Me.shimeView.Name = "shimeView"
        Me.shimeView.Size = New System.Drawing.Size(645, 352)
        Me.shimeView.TabIndex = 0
        Me.shimeView.UseCompatibleStateImageBehavior = False
        '
        'harpage
        '
        Me.harpage.BackColor = System.Drawing.SystemColors.Control
        Me.harpage.Controls.Add(Me.harView)
        Me.harpage.Location = New System.Drawing.Point(4, 22)
        Me.harpage.Name = "harpage"
        Me.harpage.Padding = New System.Windows.Forms.Padding(3)
        Me.harpage.Size = New System.Drawing.Size(761, 365)
        Me.harpage.TabIndex = 1
        Me.harpage.Text = "支払予定表"
        '
        'harView
        '
        Me.harView.Location = New System.Drawing.Point(6, 6)
        Me.harView.Name = "harView"
        Me.harView.Size = New System.Drawing.Size(645, 352)
        Me.harView.TabIndex = 0
        Me.harView.UseCompatibleStateImageBehavior = False
        '
        'meiPage
        '
        Me.meiPage.BackColor = System.Drawing.SystemColors.Control
        Me.meiPage.Controls.Add(Me.har_meisai)
        Me.meiPage.Controls.Add(Me.har_header)
        Me.meiPage.Location = New System.Drawing.Point(4, 22)
        Me.meiPage.Name = "meiPage"
        Me.meiPage.Padding = New System.Windows.Forms.Padding(3)
        Me.meiPage.Size = New System.Drawing.Size(761, 365)
        Me.meiPage.TabIndex = 2
        Me.meiPage.Text = "支払台帳"
        '
        'har_meisai
        '
        Me.har_meisai.Location = New System.Drawing.Point(6, 119)
        Me.har_meisai.Name = "har_meisai"
        Me.har_meisai.Size = New System.Drawing.Size(735, 235)
        Me.har_meisai.TabIndex = 4
        Me.har_meisai.UseCompatibleStateImageBehavior = False
        '
        'har_header
        '
        Me.har_header.Location = New System.Drawing.Point(6, 6)
        Me.har_header.Name = "har_header"
        Me.har_header.Size = New System.Drawing.Size(735, 107)
        Me.har_header.TabIndex = 0
        Me.har_header.UseCompatibleStateImageBehavior = False
        '
        'chkSort
        '
        Me.chkSort.AutoSize = True
        Me.chkSort.Location = New System.Drawing.Point(291, 44)
        Me.chkSort.Name = "chkSort"
        Me.chkSort.Size = New System.Drawing.Size(115, 16)
        Me.chkSort.TabIndex = 10
        Me.chkSort.Text = "支払日毎並び替え"
        Me.chkSort.UseVisualStyleBackColor = True
        '
        'chkDenZei
        '
        Me.chkDenZei.AutoSize = True
        Me.chkDenZei.Location = New System.Drawing.Point(509, 44)
        Me.chkDenZei.Name = "chkDenZei"
        Me.chkDenZei.Size = New System.Drawing.Size(129, 16)
        Me.chkDenZei.TabIndex = 12
        Me.chkDenZei.Text = "印刷時消費税を印刷"
        Me.chkDenZei.UseVisualStyleBackColor = True
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Location = New System.Drawing.Point(422, 44)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(69, 16)
        Me.chkAll.TabIndex = 13
        Me.chkAll.Text = "全て選択"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelInfo, Me.ToolStripStatusLabelOp, Me.ToolStripStatusLabelCnt, Me.ToolStripStatusLabelBar, Me.ToolStripPrgBar})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 479)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(786, 22)
        Me.StatusStrip.TabIndex = 14
        '
        'ToolStripStatusLabelInfo
        '
        Me.ToolStripStatusLabelInfo.Name = "ToolStripStatusLabelInfo"
        Me.ToolStripStatusLabelInfo.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabelOp
        '
        Me.ToolStripStatusLabelOp.ForeColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabelOp.Name = "ToolStripStatusLabelOp"
        Me.ToolStripStatusLabelOp.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabelCnt
        '
        Me.ToolStripStatusLabelCnt.Name = "ToolStripStatusLabelCnt"
        Me.ToolStripStatusLabelCnt.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabelBar
        '
        Me.ToolStripStatusLabelBar.ForeColor = System.Drawing.Color.Navy
        Me.ToolStripStatusLabelBar.Name = "ToolStripStatusLabelBar"
        Me.ToolStripStatusLabelBar.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripPrgBar
        '
        Me.ToolStripPrgBar.Name = "ToolStripPrgBar"
        Me.ToolStripPrgBar.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripPrgBar.Visible = False
        '
        'ToolStrip
        '
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(786, 25)
        Me.ToolStrip.TabIndex = 42
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'frmShiharai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(786, 501)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.chkAll)
        Me.Controls.Add(Me.chkDenZei)
        Me.Controls.Add(Me.chkSort)
        Me.Controls.Add(Me.shimePage)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.Name = "frmShiharai"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "支払予定表"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.shimePage.ResumeLayout(False)
        Me.harIchiran.ResumeLayout(False)
        Me.harpage.ResumeLayout(False)
        Me.meiPage.ResumeLayout(False)
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' Holds the year, month and day combos, each followed by its label, left to right at x 12, 94
    ''' and 162.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' The three date combos are DropDownList and get no items here, so nothing can be selected
    ''' until items are added.
    ''' </summary>
    Friend WithEvents cmbDay As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Like cmbDay, a DropDownHeight of 88 with IntegralHeight off fixes the drop-down at 88 pixels
    ''' whatever the item height.
    ''' </summary>
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbNen As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Pages are added in the order list, schedule, ledger, and SelectedIndex 0 opens the form on
    ''' harIchiran.
    ''' </summary>
    Friend WithEvents shimePage As System.Windows.Forms.TabControl
    Friend WithEvents harIchiran As System.Windows.Forms.TabPage
    Friend WithEvents shimeView As System.Windows.Forms.ListView
    Friend WithEvents harpage As System.Windows.Forms.TabPage
    Friend WithEvents meiPage As System.Windows.Forms.TabPage
    Friend WithEvents harView As System.Windows.Forms.ListView
    ''' <summary>
    ''' har_header spans y 6 to 113 and har_meisai starts at y 119, so changing one list's height
    ''' means moving the other.
    ''' </summary>
    Friend WithEvents har_meisai As System.Windows.Forms.ListView
    Friend WithEvents har_header As System.Windows.Forms.ListView
    ''' <summary>
    ''' The three check boxes sit in one row at y 44, at x 291, 422 and 509, but their TabIndex
    ''' values of 10, 13 and 12 put chkDenZei before chkAll in tab order.
    ''' </summary>
    Friend WithEvents chkSort As System.Windows.Forms.CheckBox
    Friend WithEvents chkDenZei As System.Windows.Forms.CheckBox
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Placed at y 479 with height 22, it ends at the client height of 501.
    ''' </summary>
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip

    ''' <summary>
    ''' Created with the form, so these lists are never Nothing and start empty.
    ''' </summary>
    Private FT10ArrayList As New System.Collections.ArrayList
    Private FZ50ArrayList As New System.Collections.ArrayList

#Region " ツールバーのメニュー "
    ''' <summary>
    ''' These items are created with the form, but InitializeComponent adds none of them to
    ''' ToolStrip, which stays empty until they are added.
    ''' </summary>
    Private toolStripItemSearch As New ToolStripButton
    Private toolStripDropDownPrint As New ToolStripDropDownButton
    ''' <summary>
    ''' Neither menu item is put in toolStripDropDownPrint's drop-down here.
    ''' </summary>
    Private toolStripItemPrint As New ToolStripMenuItem
    Private toolStripItemPrintPreView As New ToolStripMenuItem
    Private toolStripItemExcel As New ToolStripButton
    Private toolStripSep As New ToolStripSeparator
    Private toolStripItemEnd As New ToolStripButton

#End Region
#Region "部品を用意する"
    ''' <summary>
    ''' Each label starts with zero width.
    ''' </summary>
    Friend WithEvents ToolStripStatusLabelInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelOp As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelCnt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelBar As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Starts hidden; it must be made visible before any progress shows.
    ''' </summary>
    Friend WithEvents ToolStripPrgBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
#End Region

    Private intKaiCnt As Integer
    ''' <summary>
    ''' Declared without New, so these stay Nothing until assigned.
    ''' </summary>
    Private prtDoc As System.Drawing.Printing.PrintDocument
    Private prtFont As System.Drawing.Font
    Private prtObj As System.Drawing.Graphics

    ''' <summary>
    ''' Also declared without New, so it is Nothing until assigned.
    ''' </summary>
    Private prtView As PrintPreviewDialog
End Class
