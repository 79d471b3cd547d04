Option Strict Off
Option Explicit On 

Imports System.Windows.Forms
Imports System.Drawing
Imports System.Collections
Imports System.Drawing.Printing

Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmshSyohin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds only the designer controls. The toolbar items declared below are attached later by
    ''' toolStripMenuSet in the Load handler, and cmbNen and cmbMonth are handed to COMMONMDL there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' MyBase.Dispose sits in Finally so the base form is still disposed if components.Dispose
        ' throws.
        Try
            ' InitializeComponent here never assigns components, so it stays Nothing and this
            ' branch is skipped.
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
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbNen = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkAll = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbEcode = New System.Windows.Forms.ComboBox
        Me.cmbScode = New System.Windows.Forms.ComboBox
        Me.shSyPage = New System.Windows.Forms.TabControl
        Me.uriPage = New System.Windows.Forms.TabPage
        Me.syView = New System.Windows.Forms.ListView
        Me.tkSyPage = New System.Windows.Forms.TabPage
        Me.tk_meisai = New System.Windows.Forms.ListView
        Me.tk_header = New System.Windows.Forms.ListView
        Me.sytkPage = New System.Windows.Forms.TabPage
        Me.sy_meisai = New System.Windows.Forms.ListView
        Me.sy_header = New System.Windows.Forms.ListView
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.shSyPage.SuspendLayout()
        Me.uriPage.SuspendLayout()
        Me.tkSyPage.SuspendLayout()
        Me.sytkPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cmbMonth)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbNen)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Location = New System.Drawing.Point(14, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(163, 47)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "処理年月"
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkAll)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cmbEcode)
        Me.GroupBox2.Controls.Add(Me.cmbScode)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(183, 27)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(527, 45)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "範囲指定"
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Location = New System.Drawing.Point(12, 20)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(45, 16)
        Me.chkAll.TabIndex = 10
        Me.chkAll.Text = "全て"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(275, 21)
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
        Me.cmbEcode.Location = New System.Drawing.Point(298, 17)
        Me.cmbEcode.Name = "cmbEcode"
        Me.cmbEcode.Size = New System.Drawing.Size(206, 20)
        Me.cmbEcode.TabIndex = 9
        '
        'cmbScode
        '
        Me.cmbScode.DropDownHeight = 88
        Me.cmbScode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbScode.FormattingEnabled = True
        Me.cmbScode.IntegralHeight = False
        Me.cmbScode.Location = New System.Drawing.Point(63, 17)
        Me.cmbScode.Name = "cmbScode"
        Me.cmbScode.Size = New System.Drawing.Size(206, 20)
        Me.cmbScode.TabIndex = 8
        '
        'shSyPage
        '
        Me.shSyPage.Controls.Add(Me.uriPage)
        Me.shSyPage.Controls.Add(Me.tkSyPage)
        Me.shSyPage.Controls.Add(Me.sytkPage)
        Me.shSyPage.Location = New System.Drawing.Point(12, 78)
        Me.shSyPage.Name = "shSyPage"
        Me.shSyPage.SelectedIndex = 0
        Me.shSyPage.Size = New System.Drawing.Size(769, 393)
        Me.shSyPage.TabIndex = 13
        '
        'uriPage
        '
        Me.uriPage.BackColor = System.Drawing.SystemColors.Control
        Me.uriPage.Controls.Add(Me.syView)
        Me.uriPage.Location = New System.Drawing.Point(4, 22)
        Me.uriPage.Name = "uriPage"
        Me.uriPage.Padding = New System.Windows.Forms.Padding(3)
        Me.uriPage.Size = New System.Drawing.Size(761, 367)
        Me.uriPage.TabIndex = 0
        Me.uriPage.Text = "商品仕入管理表"
        '
        'syView
        '
        Me.syView.Location = New System.Drawing.Point(6, 6)
        Me.syView.Name = "syView"
        Me.syView.Size = New System.Drawing.Size(645, 352)
        Me.syView.TabIndex = 0
        Me.syView.UseCompatibleStateImageBehavior = False
        '
        'tkSyPage
        '
        Me.tkSyPage.BackColor = System.Drawing.SystemColors.Control
        Me.tkSyPage.Controls.Add(Me.tk_meisai)
        Me.tkSyPage.Controls.Add(Me.tk_header)
        Me.tkSyPage.Location = New System.Drawing.Point(4, 22)
        Me.tkSyPage.Name = "tkSyPage"
        Me.tkSyPage.Padding = New System.Windows.Forms.Padding(3)
        Me.tkSyPage.Size = New System.Drawing.Size(761, 367)
        Me.tkSyPage.TabIndex = 1
        Me.tkSyPage.Text = "仕入先別商品台帳"
        '
        'tk_meisai
        '
        Me.tk_meisai.Location = New System.Drawing.Point(6, 119)
        Me.tk_meisai.Name = "tk_meisai"
        Me.tk_meisai.Size = New System.Drawing.Size(735, 219)
        Me.tk_meisai.TabIndex = 5
        Me.tk_meisai.UseCompatibleStateImageBehavior = False
        '
        'tk_header
        '
        Me.tk_header.Location = New System.Drawing.Point(6, 6)
        Me.tk_header.Name = "tk_header"
        Me.tk_header.Size = New System.Drawing.Size(735, 107)
        Me.tk_header.TabIndex = 0
        Me.tk_header.UseCompatibleStateImageBehavior = False
        '
        'sytkPage
        '
        Me.sytkPage.BackColor = System.Drawing.SystemColors.Control
        Me.sytkPage.Controls.Add(Me.sy_meisai)
        Me.sytkPage.Controls.Add(Me.sy_header)
        Me.sytkPage.Location = New System.Drawing.Point(4, 22)
        Me.sytkPage.Name = "sytkPage"
        Me.sytkPage.Padding = New System.Windows.Forms.Padding(3)
        Me.sytkPage.Size = New System.Drawing.Size(761, 367)
        Me.sytkPage.TabIndex = 2
        Me.sytkPage.Text = "商品別仕入先台帳"
        '
        'sy_meisai
        '
        Me.sy_meisai.Location = New System.Drawing.Point(6, 119)
        Me.sy_meisai.Name = "sy_meisai"
        Me.sy_meisai.Size = New System.Drawing.Size(735, 219)
        Me.sy_meisai.TabIndex = 4
        Me.sy_meisai.UseCompatibleStateImageBehavior = False
        '
        'sy_header
        '
        Me.sy_header.Location = New System.Drawing.Point(6, 6)
        Me.sy_header.Name = "sy_header"
        Me.sy_header.Size = New System.Drawing.Size(735, 107)
        Me.sy_header.TabIndex = 0
        Me.sy_header.UseCompatibleStateImageBehavior = False
        '
        'ToolStrip
        '
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(786, 25)
        Me.ToolStrip.TabIndex = 42
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'frmshSyohin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(786, 476)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.shSyPage)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.Name = "frmshSyohin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "商品仕入管理表"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.shSyPage.ResumeLayout(False)
        Me.uriPage.ResumeLayout(False)
        Me.tkSyPage.ResumeLayout(False)
        Me.sytkPage.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its Text is read by xyLafTkHeader for the period heading in row 1 and passed to keiM for the
    ''' months-from-start label, so an export shows whichever month is selected at that moment.
    ''' </summary>
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its Text supplies the year part of the row-1 period heading written by xyLafTkHeader.
    ''' </summary>
    Friend WithEvents cmbNen As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbEcode As System.Windows.Forms.ComboBox
    Friend WithEvents cmbScode As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Its SelectedIndex has two roles: changing it fires uriSyPage_Click, and xyLafTkHeader reads
    ''' it to choose the column-2 heading in row 3. The tab that is open at export time decides that
    ''' label.
    ''' </summary>
    Friend WithEvents shSyPage As System.Windows.Forms.TabControl
    Friend WithEvents uriPage As System.Windows.Forms.TabPage
    Friend WithEvents syView As System.Windows.Forms.ListView
    Friend WithEvents tkSyPage As System.Windows.Forms.TabPage
    Friend WithEvents tk_meisai As System.Windows.Forms.ListView
    Friend WithEvents tk_header As System.Windows.Forms.ListView
    Friend WithEvents sytkPage As System.Windows.Forms.TabPage
    Friend WithEvents sy_meisai As System.Windows.Forms.ListView
    Friend WithEvents sy_header As System.Windows.Forms.ListView
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip

    Private FT10ArrayList As New ArrayList          'FT00,10ArrayList字配列
    ''' <summary>
    ''' Inside xyLafTkExcel a local variable of the same name shadows this field, because VB names
    ''' ignore case. The export's category lookup therefore fetches FS30 again and does not read
    ''' this list.
    ''' </summary>
    Private FS30ArrayList As New ArrayList          'FS30ArrayList字配列
    Private FS40ArrayList As New ArrayList          'FS40ArrayList字配列
    Private FZ50ArrayList As New ArrayList          'FZ50ArrayList字配列
    ''' <summary>
    ''' xyLafTkExcel reads this field directly rather than taking it as a parameter. It must hold
    ''' the current shelf's rows when that sheet is written, and its last entry is treated as the
    ''' total line. If it is empty, the sheet also gets no header rows, because the header is
    ''' written inside the row loop.
    ''' </summary>
    Private FT47ArrayList As New ArrayList          'FT47ArrayList字配列

    Private intDataCnt As Integer = 0               '変換レコード数

    '帳票設定用
    Private prtDoc As PrintDocument                 'PrintDocumentオブジェクト
    Private prtFont As Font                         'フォント
    Private prtObj As Graphics                      'Graphicsオブジェクト
    Private prtView As PrintPreviewDialog           'ダイアログボックス

    Private toolStripItemSearch As New ToolStripButton  'toolStripのSearchボタン
    ''' <summary>
    ''' This is the parent of the print and preview menu items, so disabling it at load blocks both
    ''' of them at once.
    ''' </summary>
    Private toolStripDropDownPrint As New ToolStripDropDownButton
    Private toolStripItemPrint As New ToolStripMenuItem
    Private toolStripItemPrintPreView As New ToolStripMenuItem
    Private toolStripItemExcel As New ToolStripButton   'toolStripのExcel出力ボタン
    Private toolStripSep As New ToolStripSeparator
    Private toolStripItemEnd As New ToolStripButton     'toolStripのEndボタン

    '   Excel出力なし
    Private Sub frmshSyohin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' With MaximizeBox = False from the designer, the fixed border set below keeps the window
        ' at its designed client size of 786 by 476.
        Try
            'フォームの初期設定
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle

            'toolStripメニュー設定
            toolStripMenuSet(ToolStrip)
            ' Each setup step runs only after the previous one returned True. The first failure is
            ' reported through errProc, and the remaining steps, including disabling the controls
            ' below, are skipped.
            If viewInt() = True Then
                If COMMONMDL.setNen(Me.cmbNen, Nothing, False, False) = True Then
                    If COMMONMDL.setMdate(Me.cmbMonth, Nothing, False) = True Then
                        If StartEndSet() = True Then
                            ' This line is reached only when every setup step succeeds. If an
                            ' earlier step fails, the range combos keep the designer default of
                            ' enabled.
                            cmbScode.Enabled = False
                            cmbEcode.Enabled = False

                            ' Printing and Excel export start switched off because no data has
                            ' been retrieved yet.
                            toolStripDropDownPrint.Enabled = False
                            toolStripItemExcel.Enabled = False

                        Else
                            errProc("frmshSyohin-Load", "スタートエンド設定に失敗しました。")
                        End If
                    Else
                        errProc("frmshSyohin-Load", "処理日付設定に失敗しました。")
                    End If
                Else
                    ' This message is the same as the setMdate failure above, so an entry with
                    ' this text can come from either the year setup or the month setup.
                    errProc("frmshSyohin-Load", "処理日付設定に失敗しました。")
                End If
            Else
                errProc("frmshSyohin-Load", "リストビュー設定に失敗しました。")
            End If

        Catch ex As Exception
            ' ex.ToString passes the full exception text, including the stack trace, to errProc.
            errProc("frmshSyohin-Load", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on every tab change, by mouse or keyboard, so the code combos always match the
    ''' selected tab.
    ''' </summary>
    Private Sub uriSyPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shSyPage.SelectedIndexChanged

        Try
            ' menuEnabled runs before the range reload, so it still runs when StartEndSet fails.
            menuEnabled()
            ' All three tabs reload the start and end codes the same way. The selected index only
            ' picks the branch.
            If shSyPage.SelectedIndex = 0 Then

                If StartEndSet() = False Then
                    errProc("frmshSyohin-uriSyPage_Click", "スタートエンド設定に失敗しました")
                End If

            ElseIf shSyPage.SelectedIndex = 1 Then

                If StartEndSet() = False Then
                    errProc("frmshSyohin-uriSyPage_Click", "スタートエンド設定に失敗しました")
                End If


            Else
                If StartEndSet() = False Then
                    errProc("frmshSyohin-uriSyPage_Click", "スタートエンド設定に失敗しました")
                End If
            End If

        Catch ex As Exception
            ' Exceptions from menuEnabled or StartEndSet are reported here and not rethrown, so
            ' the tab selection has still changed.
            errProc("frmshSyohin-uriSyPage_Click", ex.ToString)
        End Try


    End Sub

End Class
